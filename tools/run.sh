#!/usr/bin/env bash
# One entry point for the project under Mono (see README.md).
#   tools/run.sh test     install what is missing, start the services, build, run every test
#   tools/run.sh start    the same services, then the program (Recepción de Documentos)
#   tools/run.sh example  the SYDENEX example form
set -euo pipefail
cd "$(dirname "$0")/.."
ROOT=$PWD
export LANG=es_CO.UTF-8 LC_ALL=es_CO.UTF-8 DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1 DOTNET_CLI_UI_LANGUAGE=en

PACKAGES="mono-devel xvfb xauth"
PACKAGES="$PACKAGES fonts-roboto-unhinted"  # SYDENEX's Roboto: Mono's libgdiplus draws only installed fonts
PACKAGES="$PACKAGES fonts-liberation2"  # drawn for Windows' default control font (tools/fontconfig)
PACKAGES="$PACKAGES xdotool"  # the SYDENEX window-drag test presses and moves the X pointer as a user does

install_packages() {
  local missing=""
  for p in $PACKAGES; do dpkg -s "$p" >/dev/null 2>&1 || missing="$missing $p"; done
  if [ -n "$missing" ]; then
    apt-get update -q
    DEBIAN_FRONTEND=noninteractive apt-get install -y -q $missing
  fi
}

# Every Windows machine has this key and DFG walks it without a null check; Mono's registry lacks it.
registry() {
  mkdir -p /etc/mono/registry/LocalMachine/software/microsoft/windows/currentversion/uninstall
}

# The Windows DLL calls of SYDENEX go to a native stand-in (stubs/native/winapi.c). The SYDENEX build
# compiles it with gcc against libgdiplus and copies it, with the dllmap in SYDENEX.dll.config, next to
# every SYDENEX.dll it puts out, where Mono looks for it.
native_stub() {
  dpkg -s gcc libgdiplus >/dev/null 2>&1 ||
    { apt-get update -q; DEBIAN_FRONTEND=noninteractive apt-get install -y -q gcc libgdiplus; }
}

# Windows's command shell is not here: its stand-in (stubs/shell/cmd) logs what it is asked to run.
shell_standin() {
  export PATH="$ROOT/stubs/shell:$PATH"
}

# The SYDENEX example: one form with the library's controls (002_SYDENEX/example); the few not on it
# are reached through INICIO, Noti, UI_GradiantCard and the keyboard (README.md).
sydenex_example() {
  dotnet build 002_SYDENEX/example/SYDENEXExample.vbproj
  mono 002_SYDENEX/example/bin/Debug/net48/SYDENEXExample.exe
}

prepare() {
  install_packages
  registry
  cp tools/fontconfig/60-windows-ui-fonts.conf /etc/fonts/conf.d/
}

# Recepción de Documentos: MariaDB (stand-in for SQL Server) and the FTP server, both on loopback and
# shared by everybody on this machine. The settings in the program's App.config point at them.
RECEPCION_SQL=001_RecepcionDocumentosQUALEFEN/src/RecepcionDocumentos.sql
RECEPCION_FTP=/srv/recepcion-ftp
recepcion_services() {
  local PACKAGES="mariadb-server mariadb-client python3-pyftpdlib"
  install_packages
  if ! mariadb-admin ping >/dev/null 2>&1; then
    /etc/init.d/mariadb start >/dev/null
  fi
  # The program's user, its database, and the test databases (recepcion_prueba_*) the tests make.
  mariadb <<'SQL'
CREATE DATABASE IF NOT EXISTS recepcion CHARACTER SET utf8mb4;
CREATE USER IF NOT EXISTS 'recepcion'@'localhost' IDENTIFIED BY 'recepcion';
CREATE USER IF NOT EXISTS 'recepcion'@'127.0.0.1' IDENTIFIED BY 'recepcion';
GRANT ALL ON `recepcion`.* TO 'recepcion'@'localhost', 'recepcion'@'127.0.0.1';
GRANT ALL ON `recepcion\_prueba\_%`.* TO 'recepcion'@'localhost', 'recepcion'@'127.0.0.1';
SQL
  mariadb recepcion < "$RECEPCION_SQL"
  ftp_server 2121 "$RECEPCION_FTP"
  # The tests' own FTP server (tests/App.config), so a test never overwrites the program's PDFs.
  ftp_server 2122 "$RECEPCION_FTP-pruebas"
}

# The admin rows that the organisation's system keeps (stand-in: stubs/admin/adm-datos.sql), loaded
# into the program's database while its admin tables are empty; the tests keep their own data.
RECEPCION_ADMIN=stubs/admin/adm-datos.sql
admin_rows() {
  local filas
  filas=$(mariadb -N recepcion -e "SELECT (SELECT COUNT(*) FROM adm_tipo_documento) + (SELECT COUNT(*) FROM adm_medio_recep_salida) + (SELECT COUNT(*) FROM adm_Dependencias) + (SELECT COUNT(*) FROM adm_usuarios)")
  [ "$filas" != 0 ] || mariadb recepcion < "$RECEPCION_ADMIN"
}

# A pyftpdlib server on 127.0.0.1:$1 serving folder $2 (with ENTRADA), unless one already listens.
ftp_server() {
  mkdir -p "$2/ENTRADA"
  if ! (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null; then
    setsid nohup /usr/bin/python3 -m pyftpdlib -i 127.0.0.1 -p "$1" -w -d "$2" \
      -u recepcion -P recepcion >"/var/log/recepcion-ftp-$1.log" 2>&1 </dev/null &
    for _ in $(seq 50); do (exec 3<>/dev/tcp/127.0.0.1/$1) 2>/dev/null && break; sleep 0.1; done
  fi
}

case "${1:-test}" in
  test)
    prepare
    native_stub
    shell_standin
    recepcion_services
    dotnet build RecepcionDocumentos.sln
    xvfb-run -a dotnet test RecepcionDocumentos.sln --no-build
    ;;
  start)
    prepare
    native_stub
    shell_standin
    recepcion_services
    admin_rows
    dotnet build 001_RecepcionDocumentosQUALEFEN/src/RecepcionDocumentosQUALEFEN.vbproj
    # From its own folder, where the viewer's temporary copies (c:\tmp\…) are made.
    cd 001_RecepcionDocumentosQUALEFEN/src/bin/Debug/net48 && mono RecepcionDocumentosQUALEFEN.exe
    ;;
  example)
    prepare
    native_stub
    shell_standin
    sydenex_example
    ;;
  *) echo "usage: $0 test|start|example" >&2; exit 2 ;;
esac

#!/usr/bin/env bash
# One entry point for the project under Mono (see README.md).
#   tools/run.sh test     install what is missing, start the services, build, run every test
#   tools/run.sh start    the same services, then the program (Recepción de Documentos)
#   tools/run.sh example  the SYDENEX example form
set -euo pipefail
cd "$(dirname "$0")/.."
ROOT=$PWD
export LANG=es_CO.UTF-8 LC_ALL=es_CO.UTF-8 MONO_IOMAP=all DOTNET_CLI_TELEMETRY_OPTOUT=1 DOTNET_NOLOGO=1 DOTNET_CLI_UI_LANGUAGE=en

PACKAGES="mono-devel xvfb xauth"
PACKAGES="$PACKAGES fonts-roboto-unhinted"  # SYDENEX's Roboto: Mono's libgdiplus draws only installed fonts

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

# The SYDENEX example: one form with each public control of the library (002_SYDENEX/example).
sydenex_example() {
  dotnet build 002_SYDENEX/example/SYDENEXExample.vbproj
  mono 002_SYDENEX/example/bin/Debug/net48/SYDENEXExample.exe
}

prepare() {
  install_packages
  registry
}

case "${1:-test}" in
  test)
    prepare
    native_stub
    shell_standin
    dotnet build RecepcionDocumentos.sln
    xvfb-run -a dotnet test RecepcionDocumentos.sln --no-build
    ;;
  start)
    prepare
    native_stub
    shell_standin
    echo "The program is not in the build yet." >&2; exit 1
    ;;
  example)
    prepare
    native_stub
    shell_standin
    sydenex_example
    ;;
  *) echo "usage: $0 test|start|example" >&2; exit 2 ;;
esac

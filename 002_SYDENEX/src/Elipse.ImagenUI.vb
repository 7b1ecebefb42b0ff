Partial Public Module Elipse

    ''' <summary>
    ''' The library's default picture (a grey figure on a light ground), shown by the picture
    ''' controls and the notification until an Image is given.
    ''' </summary>
    Public ImagenUI As Image = Accion.ToImage("iVBORw0KGgoAAAANSUhEUgAAAGQAAABkCAMAAABHPGVmAAAAGFBMVEXa3ODO0NW9wMaqrrWdoamKj5i5vcOXm6PKrA+jAAABcUlEQVRo3u2Yaw7CMAyD19d2/xuzISFAsMWt3cCP+AKfYidZumUJhUKhUCgUSrnU1lotKc1CrO1VeQbnHXFolRvVvklbzHeGlrK2M+ksO2fs+U/2SurYJaNt081SxZKaJQEkmxBB9iZDUIrtlqDBEAjtVwEghYVUAEKPCsDwgdDt5QJxycSlu1zmBIGwDB+Izxa2m1jAML+MmlPCoRCna+Uye9XddUWhhx2g6Oo45HHVLy7vk0/PpiDupqX7m3Gb+GYMhUJ/on3eS92Oia8lz5j5lD/v1boqQen8VpWtyetzuAjKSfbFTX+C7fuR/gqnDWLs/TbuGXJss5976z5VJIO8sVgK8lhkKb11jFD68nior5V7+upVXT02yOh6rPSH/lCFGdguIWMhGHAsY53VWQrFALNnEoFLQdf7mZAfU6Nz+BQQ/cjS6vaLdQvyi2YA/cVHAoTCNvAhMxQ+d+DjNb6AnzJXMd9czU7eBaJg/ARyA1qqOU7b69zTAAAAAElFTkSuQmCC")
End Module

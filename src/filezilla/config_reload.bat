"C:\Program Files (x86)\FileZilla Server\FileZilla Server.exe" /reload-config

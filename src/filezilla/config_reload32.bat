"C:\Program Files\FileZilla Server\FileZilla Server.exe" /reload-config

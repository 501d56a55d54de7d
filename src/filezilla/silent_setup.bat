"%~dp0FileZilla_Server_setup.exe" /S

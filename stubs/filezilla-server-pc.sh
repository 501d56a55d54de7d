#!/bin/sh
# Stand-in for a Windows PC with FileZilla Server installed (a host these machines lack), laid out as Mono
# reads this program's paths: the C:\ file and folder names in FOLDER, the one to start the program from;
# the folder Process.Start uses for the same C:\ path under /; a link file: -> / so that the program's
# own file:/ paths resolve. Usage: filezilla-server-pc.sh FOLDER [32]   (32: the 32-bit Program Files)
set -e
here=$(cd "$(dirname "$0")" && pwd)
cd "$1"
program_files='Program Files (x86)'
[ "$2" != 32 ] || program_files='Program Files'
installed="C:\\$program_files\\FileZilla Server"
mkdir -p "$installed" "/$program_files/FileZilla Server"
printf '<FileZillaServer />\r\n' > "$installed\\FileZilla Server.xml"
cp "$here/RalvirixFTPconfig.exe" "$installed\\RalvirixFTPconfig.exe"
cp "$here/RalvirixFTPconfig.exe" "/$program_files/FileZilla Server/"
ln -sfn "$PWD/$installed\\FileZilla Server.reg" "/$program_files/FileZilla Server/FileZilla Server.reg"
: > 'C:\Users\Public\Desktop\FileZilla Server Interface.lnk'
ln -sfn / file:

#!/usr/bin/env bash
# Lays out the stand-ins in folder $1, afresh: www/, the download server's folder, with the mod's about
# file and zip (zipped from mod/); appdata/, the %APPDATA% of a Minecraft with .minecraft/bin/minecraft.jar
# (zipped from jar/); and the stand-in for drive C:, a folder C:/Minecraft_Backup with a link to it named
# C:\Minecraft_Backup, which Mono takes for the program's C:\Minecraft_Backup. $2 is the server's port.
set -e
stubs=$(cd "$(dirname "$0")" && pwd)
dir=$1
rm -rf "$dir/www" "$dir/appdata" "$dir/C:" "$dir/C:\\Minecraft_Backup"
mkdir -p "$dir/www" "$dir/appdata/.minecraft/bin" "$dir/C:/Minecraft_Backup"
ln -s "C:/Minecraft_Backup" "$dir/C:\\Minecraft_Backup"
echo "v1 http://127.0.0.1:$2/ 1.2.5" > "$dir/www/MiniSlots1.2.5.txt"
(cd "$stubs/mod" && python3 -m zipfile -c "$dir/www/MiniSlots1.2.5.zip" class mods resources minecraft)
(cd "$stubs/jar" && python3 -m zipfile -c "$dir/appdata/.minecraft/bin/minecraft.jar" META-INF net)

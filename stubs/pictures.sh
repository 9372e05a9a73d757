#!/bin/sh
# libgdiplus does not map backslashes: this links "<dir>\pictures\NAME" (a file name with
# backslashes, beside <dir>) to <dir>/pictures/NAME, so that the program's
# Current_Software_path & "\pictures\NAME" opens under Mono. Usage: pictures.sh <output dir>
set -e
dir=$(cd "$1" && pwd)
for f in "$dir"/pictures/*; do
	ln -sfn "$f" "$dir\\pictures\\${f##*/}"
done

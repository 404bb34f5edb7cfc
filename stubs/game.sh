#!/bin/sh
# Plain stand-in for the game, which is what writes the saves: for each number given,
# it writes a save-N.data of some random bytes into the game's save folder, as this
# program sees it on Linux: the folder and each save are one name with backslashes,
# in the working directory.
# Use: sh stubs/game.sh 0 1 5
dir="C:\\Users\\$(id -un)\\appdata\\locallow\\Supermarket_Together\\save\\"
mkdir -p "$dir"
for n in "$@"; do
    head -c $(( $(od -An -N2 -tu2 /dev/urandom) + 1 )) /dev/urandom > "${dir}save-$n.data"
done

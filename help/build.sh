#!/bin/sh
# Build "PM1000+ Software Help.chm" from help/src with chmcmd (Debian package fp-utils).
# Usage: help/build.sh [output-folder]     (default: help/out)
# The program opens the file by this relative name, so copy it beside the .exe.
set -eu
here=$(cd "$(dirname "$0")" && pwd)
out=${1:-"$here/out"}
name="PM1000+ Software Help.chm"

command -v chmcmd >/dev/null 2>&1 || { echo "build.sh: chmcmd not found (apt-get install fp-utils)" >&2; exit 1; }

work=$(mktemp -d)
trap 'rm -rf "$work"' EXIT
cp "$here"/src/* "$work"/
(cd "$work" && chmcmd --verbosity 1 help.hhp)
[ -s "$work/$name" ] || { echo "build.sh: chmcmd produced no $name" >&2; exit 1; }

mkdir -p "$out"
cp "$work/$name" "$out/$name"
echo "$out/$name"

#!/usr/bin/env bash
# Stand-in for the Windows Japanese fonts: puts 60-ms-gothic.conf, which gives IPAGothic and
# IPAPGothic (Debian's fonts-ipafont-gothic) for "ＭＳ ゴシック" and "ＭＳ Ｐゴシック", in the
# fontconfig folder of the user who runs it.
set -euo pipefail
dir="${XDG_CONFIG_HOME:-$HOME/.config}/fontconfig/conf.d"
mkdir -p "$dir"
cp "$(dirname "$0")/60-ms-gothic.conf" "$dir/"

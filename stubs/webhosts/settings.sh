#!/bin/sh
# Points the program at the webhosts stand-in on 127.0.0.1:PORT: writes one DIR/data/settings/<field>.cfg
# per base URL field of Global_Variables (first line = the URL, as the program reads its other
# settings), and Scan_source.cfg, since the picture source option stores the catalogue URL and must
# equal URL_gatherer. DIR is the folder of the program's exe.
# Usage: settings.sh PORT DIR
set -e
base="http://127.0.0.1:$1"
dir="$2/data/settings"
mkdir -p "$dir"
put() { printf '%s\n' "$2" > "$dir/$1.cfg"; }
put URL_gatherer "$base/gatherer"
put URL_scryfall "$base/scryfall-img"
put URL_scryfall_portal "$base/scryfall"
put URL_scryfall_set "$base/api/cards/search?order=set&q=%2B%2Be%3A[scryfall_setcode]"
put URL_scryfall_card "$base/api/cards/[scryfall_setcode]/[card_number]"
put URL_scryfall_card_by_id "$base/api/cards/multiverse/[card_id]"
put URL_scryfall_scan "$base/scryfall-img/cards/large/en/[scryfall_setcode]/[card_number].jpg"
put URL_scryfall_search "$base/api/cards/search?q=!%E2%80%9C"
put URL_mtgSalvationThread "$base/forum/showthread.php?t=100000"
put URL_mediafire_archive "$base/downloads/archive"
put Scan_source "$base/gatherer"

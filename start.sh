#!/bin/sh
# Starts one of the two programs under Mono from the current folder, once built (README):
#   start.sh PasswordQueue | PasswordRequest
# When missing, it first prepares c:/Password Queue/ below the current folder with the ini and a
# database made from the schema, so that both programs started from one folder share it.
set -e
here=$(cd "$(dirname "$0")" && pwd)
case "$1" in
    PasswordQueue) bin="$here/001_wwwalleviacom/src/bin/Debug/net48" ;;
    PasswordRequest) bin="$here/002_wwwalleviacom/src/bin/Debug/net48" ;;
    *) echo "usage: $0 PasswordQueue|PasswordRequest" >&2; exit 2 ;;
esac
mkdir -p "c:/Password Queue"
[ -e "c:/Password Queue/PasswordQueue.ini" ] || cp "$here/database/PasswordQueue.ini" "c:/Password Queue/"
[ -e "c:/Password Queue/PasswordDB.mdb" ] || sqlite3 "c:/Password Queue/PasswordDB.mdb" < "$here/database/PasswordDB.sql"
# Mono takes the code's "c:\Password Queue\PasswordQueue.ini" as one file name: it links to the ini.
[ -e 'c:\Password Queue\PasswordQueue.ini' ] || ln -s "c:/Password Queue/PasswordQueue.ini" 'c:\Password Queue\PasswordQueue.ini'
# Mono cannot hand a URL to the browser, but runs a program found under the URL's name in the
# current folder: the Help menus' URL gets one that opens it with xdg-open.
if [ ! -e "http:/www.allevia.com" ]; then
    mkdir -p "http:"
    printf '#!/bin/sh\nexec xdg-open http://www.allevia.com\n' > "http:/www.allevia.com"
    chmod +x "http:/www.allevia.com"
fi
# Mono names another process after its binary, so a second copy would not see the first: the
# program runs under a copy of mono named after it.
[ -x "$bin/$1" ] || cp "$(readlink -f "$(command -v mono)")" "$bin/$1"
exec "$bin/$1" "$bin/$1.exe"

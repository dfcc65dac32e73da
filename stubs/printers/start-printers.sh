#!/usr/bin/env bash
# Stand-in printers for running the program on Linux: starts Debian's CUPS (installing it when
# missing) and makes two queues, BarcodePrinter (barcode labels) and PaperPrinter (paper), that
# print nothing but write every job they receive, unchanged, as a file into
#   ${ALRITRA_PRINT_DIR:-/tmp/alritra-printers}/<QueueName>/<date>-<time>-job<id>-<title>
# Both are raw queues (no driver, no filters), so .doc/.docx/.pdf files arrive as they were sent.
# The jobs are written by the CUPS backend "alritra" this script puts in /usr/lib/cups/backend
# (mode 700, so CUPS runs it as root); the queue's device URI alritra:<folder> names the folder.
# Run as root. Safe to run again (the queues are re-made, e.g. for a new ALRITRA_PRINT_DIR).
# It leaves no default printer set.
set -euo pipefail

ROOT="$(realpath -m "${ALRITRA_PRINT_DIR:-/tmp/alritra-printers}")"
QUEUES=(BarcodePrinter PaperPrinter)
BACKEND=/usr/lib/cups/backend/alritra

if ! command -v cupsd >/dev/null || ! command -v lpadmin >/dev/null || ! command -v lp >/dev/null; then
    export DEBIAN_FRONTEND=noninteractive
    apt-get update -qq
    apt-get install -y -qq --no-install-recommends cups-daemon cups-client cups-bsd >/dev/null
fi

# The backend: with no arguments it lists itself for device discovery; otherwise
# it copies the job ($6, or standard input when there is none) into the folder of its URI.
mkdir -p "$(dirname "$BACKEND")"
cat > "$BACKEND" <<'BACKEND_EOF'
#!/bin/sh
# CUPS backend of the Alritra stand-in printers (made by stubs/printers/start-printers.sh):
# writes each job into the folder named by the device URI alritra:<folder>.
if [ $# -eq 0 ]; then
    echo 'direct alritra "Unknown" "Alritra job folder"'
    exit 0
fi
dir="${DEVICE_URI#alritra:}"
name="$(printf '%s' "$3" | tr -c 'A-Za-z0-9._-' '_')"
mkdir -p "$dir" && chmod 755 "$dir" || { echo "ERROR: cannot make $dir" >&2; exit 1; }
out="$dir/$(date +%Y%m%d-%H%M%S)-job$1-${name:-untitled}"
if [ -n "$6" ]; then cp "$6" "$out"; else cat > "$out"; fi || { echo "ERROR: cannot write $out" >&2; exit 1; }
chmod 644 "$out"
echo "INFO: job $1 written to $out" >&2
exit 0
BACKEND_EOF
chmod 700 "$BACKEND"

running() { [[ "$(lpstat -r 2>/dev/null)" == *"is running"* ]]; }
if ! running; then
    cupsd
    for _ in $(seq 50); do
        if running; then break; fi
        sleep 0.2
    done
    running || { echo "cupsd did not start" >&2; exit 1; }
fi

# No default printer: drop a "Default <queue>" that lpoptions -d left for one of these queues, and
# re-make a queue that is the server default (lpadmin cannot unset that).
for f in "${HOME:-/root}/.cups/lpoptions" /etc/cups/lpoptions; do
    if [ -f "$f" ]; then sed -i -E '/^Default (BarcodePrinter|PaperPrinter)([[:space:]/]|$)/d' "$f"; fi
done
default="$(lpstat -d 2>/dev/null | sed -n 's/^system default destination: //p')"
for q in "${QUEUES[@]}"; do
    if [ "$default" = "$q" ]; then lpadmin -x "$q"; fi
done

for q in "${QUEUES[@]}"; do
    mkdir -p "$ROOT/$q"
    chmod 755 "$ROOT" "$ROOT/$q"
    # No -m/-P: a queue without a driver is a raw queue.
    lpadmin -p "$q" -E -v "alritra:$ROOT/$q" -D "Alritra $q (jobs written to $ROOT/$q)" -o printer-error-policy=abort-job -o printer-is-shared=false
done

echo "CUPS queues ready; each job is written as a file into:"
for q in "${QUEUES[@]}"; do
    echo "  $q -> $ROOT/$q/"
done

# The serial link without a radio, sourced by start.sh, test.sh and .ci/run:
#  - a socat pty pair: /dev/ttyUSB90 is the program's end (Mono lists it in cmbCom),
#    $LINK_DIR/radio is the radio stand-in's end;
#  - a copy of /etc/mono/config that lets Mono open a pty (a pty has no modem lines, so
#    MonoPosixHelper's set_signal is mapped to isatty); exported as MONO_CONFIG.
# A real serial port needs none of this.
ROOT=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
LINK_DIR="$ROOT/.link"
PROGRAM_PORT=/dev/ttyUSB90
RADIO_PORT="$LINK_DIR/radio"
mkdir -p "$LINK_DIR"

# Mono takes the library of the last matching entry for every other function of the map, so the
# libc entry comes first and MonoPosixHelper's own functions keep their library.
entries="<dllentry dll=\"libc.so.6\" name=\"set_signal\" target=\"isatty\"/>"
for f in open_serial close_serial read_serial write_serial poll_serial set_attributes \
         get_bytes_in_buffer discard_buffer get_signals breakprop is_baud_rate_legal setup_baud_rate; do
    entries="$entries<dllentry dll=\"libMonoPosixHelper.so\" name=\"$f\" target=\"$f\"/>"
done
sed "s|\(<dllmap dll=\"MonoPosixHelper\"[^>]*\) />|\1>$entries</dllmap>|" /etc/mono/config > "$LINK_DIR/mono.config"
export MONO_CONFIG="$LINK_DIR/mono.config"

if [ ! -e "$PROGRAM_PORT" ] || [ ! -e "$RADIO_PORT" ] || ! pgrep -f "link=$PROGRAM_PORT" >/dev/null; then
    pkill -f "link=$PROGRAM_PORT" 2>/dev/null
    rm -f "$PROGRAM_PORT" "$RADIO_PORT"
    socat "pty,raw,echo=0,link=$PROGRAM_PORT" "pty,raw,echo=0,link=$RADIO_PORT" </dev/null >/dev/null 2>&1 &
    for _ in $(seq 50); do [ -e "$PROGRAM_PORT" ] && [ -e "$RADIO_PORT" ] && break; sleep 0.1; done
fi
export PROGRAM_PORT RADIO_PORT

# Builds the native stand-ins (kernel32.c, user32.c) into stubs/lib and sets what the program
# needs under Mono: the stand-ins' paths and MONO_IOMAP for its backslash paths.
# Source it: . stubs/env.sh
STUBS_DIR="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
mkdir -p "$STUBS_DIR/lib"
gcc -shared -fPIC -O2 -o "$STUBS_DIR/lib/libkernel32stub.so" "$STUBS_DIR/kernel32.c"
gcc -shared -fPIC -O2 -o "$STUBS_DIR/lib/libuser32.so" "$STUBS_DIR/user32.c"
export LD_PRELOAD="$STUBS_DIR/lib/libkernel32stub.so"
export LD_LIBRARY_PATH="$STUBS_DIR/lib${LD_LIBRARY_PATH:+:$LD_LIBRARY_PATH}"
export MONO_IOMAP=all

# Source this before a start command: Mono maps backslash paths, and the stand-ins for the
# Windows programs (stubs/tools) and the built suite (bin/) come first on PATH.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export MONO_IOMAP=all
export PATH="$root/stubs/tools:$root/bin:$PATH"
export STUB_LOG=${STUB_LOG:-/tmp/stubs.log}

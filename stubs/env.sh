# Source this before a start command: Mono maps backslash paths, and the stand-ins for the
# Windows programs (stubs/tools) and the built suite (bin/) come first on PATH.
root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
export MONO_IOMAP=all
export PATH="$root/stubs/tools:$root/bin:$PATH"
export STUB_LOG=${STUB_LOG:-/tmp/stubs.log}
# Uninstall.exe starts SystemDirectory & "\MsiExec.exe": SystemDirectory is "" under Mono, so /MsiExec.exe.
ln -sf "$root/stubs/tools/MsiExec.exe" /MsiExec.exe 2>/dev/null || echo "env.sh: cannot link /MsiExec.exe (needs root)" >&2

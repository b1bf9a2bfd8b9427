# Shared part of the installer stand-ins (sourced, with the component's name in $name). The real
# installers are Windows programs that can't be had here. Each run is logged to $STUBS_LOG when it
# is set. A tester chooses an installer's exit code with STUB_EXIT_<name>, for example
# STUB_EXIT_XviD=2; a failed installer installs nothing. The registry is Mono's, kept in files
# under $MONO_REGISTRY_PATH or /etc/mono/registry.
[ -n "$STUBS_LOG" ] && echo "$name" >> "$STUBS_LOG"
eval "code=\${STUB_EXIT_$name:-0}"
[ "$code" = 0 ] || exit "$code"
registry="${MONO_REGISTRY_PATH:-/etc/mono/registry}/LocalMachine/software"

#!/bin/sh
# Stand-in for the Sansa player plugged in over USB (not the device itself): in a private
# mount namespace it bind-mounts DIR onto itself, so that Mono lists DIR as a drive whose
# volume label is its path, and runs COMMAND there. Nothing outside COMMAND sees the mount.
# DIR's path must contain "sansa"; it holds what the player would (version.sdk, music/...).
# COMMAND gets DIR's full path in SANSA_DIR. Needs root (unshare, mount).
# Usage: stubs/sansa-player.sh DIR COMMAND [ARGS...]
mkdir -p "$1" || exit 1
SANSA_DIR=$(realpath "$1")
export SANSA_DIR
shift
exec unshare -m sh -c 'mount --bind "$SANSA_DIR" "$SANSA_DIR" && exec "$@"' sh "$@"

#!/usr/bin/env bash
# Stand-in for a hard disk: a small RAM drive (tmpfs) for rfhs to fill, so that no real disk is
# ever filled. Mono lists as drives only mounts whose source is a path, hence /dev/rfhs. Needs root.
# usage: stubs/drive.sh mount|umount DIR
set -e
case "$1" in
  mount) mkdir -p "$2"; mountpoint -q "$2" || mount -t tmpfs -o size=300m /dev/rfhs "$2" ;;
  umount) umount "$2"; rmdir "$2" ;;
  *) echo "usage: $0 mount|umount DIR" >&2; exit 2 ;;
esac

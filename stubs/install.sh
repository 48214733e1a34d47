#!/usr/bin/env bash
# Registers the stand-ins of stubs/ with this user's desktop, as installing the real programs would.
set -e
here="$(cd "$(dirname "$0")" && pwd)"
# IPCall: URLs -> stubs/IPCall/ipcall-handler (the phone program's stand-in)
apps="${XDG_DATA_HOME:-$HOME/.local/share}/applications"
mkdir -p "$apps"
cat > "$apps/ipcall-standin.desktop" <<DESKTOP
[Desktop Entry]
Type=Application
Name=IPCall stand-in
Exec=$here/IPCall/ipcall-handler %u
MimeType=x-scheme-handler/ipcall;x-scheme-handler/IPCall;
NoDisplay=true
DESKTOP
if command -v xdg-mime >/dev/null; then
  xdg-mime default ipcall-standin.desktop x-scheme-handler/ipcall
  xdg-mime default ipcall-standin.desktop x-scheme-handler/IPCall
fi
# msiexec -> stubs/WindowsInstaller/msiexec (the Windows Installer's stand-in), on PATH
bindir=/usr/local/bin
[ -w "$bindir" ] || { bindir="$HOME/.local/bin"; mkdir -p "$bindir"; }
ln -sf "$here/WindowsInstaller/msiexec" "$bindir/msiexec"
# On Mono, Process.Start("IPCall:...") only looks for an executable of that name: the scheme folder below
# (a FUSE file system, stubs/IPCall/ipcall-schemefs) shows each such name; put it on the PATH.
scheme="$HOME/.local/share/ipcall/scheme"
# a mount left behind by a file system that has ended can't be read: let it go first
ls "$scheme" >/dev/null 2>&1 || fusermount -uz "$scheme" 2>/dev/null || umount -l "$scheme" 2>/dev/null || true
mkdir -p "$scheme"
if ! mountpoint -q "$scheme" && [ -e /dev/fuse ]; then
  setsid "$here/IPCall/ipcall-schemefs" "$scheme" >/dev/null 2>&1 < /dev/null &
  for i in 1 2 3 4 5 6 7 8 9 10; do mountpoint -q "$scheme" && break; sleep 0.5; done
fi

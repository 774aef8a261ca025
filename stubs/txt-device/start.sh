#!/bin/sh
# Stand-in for the fischertechnik TXT controller, which is not here: Debian's openssh-server on
# 127.0.0.1 port 22 with password login and SFTP, its config, host key, log and pid in ./run/.
# Accounts: the standard login of src/txtScreenShooter.Setup.par and the 127.0.0.1 login of
# src/txtScreenShooter.Devices.par (an ordinary account playing the device's root); each shell
# greets with "Welcome to FT-txt", the standard prompt ends in "$", the root one in "#".
# The device's screen is the RGB565 frame /srv/txt-device/screen.raw (320 x 240, low byte first);
# a test pattern is drawn there only when the file is absent. Safe to run again.
# Stop it with: kill $(cat stubs/txt-device/run/sshd.pid)
set -e
here=$(cd "$(dirname "$0")" && pwd)
src="$here/../../src"
run="$here/run"
mkdir -p "$run" /run/sshd /srv/txt-device

value() { sed -n "s/^$1=//p" "$src/txtScreenShooter.Setup.par"; }
device=$(grep '^127\.0\.0\.1 ' "$src/txtScreenShooter.Devices.par" | head -n 1)
account() { # name password prompt
  id -u "$1" >/dev/null 2>&1 || useradd -m -s /bin/bash "$1"
  echo "$1:$2" | chpasswd
  home=$(getent passwd "$1" | cut -d: -f6)
  printf 'echo "Welcome to FT-txt"\nPS1="%s@FT-txt %s "\n' "$1" "$3" > "$home/.bash_profile"
}
account "$(value TXT_STANDARDUSER_ID)" "$(value TXT_STANDARDUSER_PW)" '$'
account "$(echo "$device" | sed 's/.*ID:\([^ ]*\).*/\1/')" "$(echo "$device" | sed 's/.*PW:\([^ ]*\).*/\1/')" '#'

if [ ! -f /srv/txt-device/screen.raw ]; then
  python3 - <<'PY'
import struct
# four bands: red, green, blue, white
rows = [0xF800] * 60 + [0x07E0] * 60 + [0x001F] * 60 + [0xFFFF] * 60
with open("/srv/txt-device/screen.raw", "wb") as f:
    for colour in rows:
        f.write(struct.pack("<H", colour) * 320)
PY
fi
chmod 644 /srv/txt-device/screen.raw

[ -f "$run/ssh_host_ed25519_key" ] || ssh-keygen -q -t ed25519 -N '' -f "$run/ssh_host_ed25519_key"
cat > "$run/sshd_config" <<CONF
ListenAddress 127.0.0.1
Port 22
HostKey $run/ssh_host_ed25519_key
PidFile $run/sshd.pid
UsePAM no
PasswordAuthentication yes
KbdInteractiveAuthentication no
PermitRootLogin no
PrintMotd no
PrintLastLog no
Subsystem sftp internal-sftp
CONF
if [ -f "$run/sshd.pid" ] && kill -0 "$(cat "$run/sshd.pid")" 2>/dev/null; then exit 0; fi
rm -f "$run/sshd.pid"
/usr/sbin/sshd -f "$run/sshd_config" -E "$run/sshd.log"
for i in 1 2 3 4 5 6 7 8 9 10; do [ -f "$run/sshd.pid" ] && exit 0; sleep 0.5; done
echo "sshd did not start: see $run/sshd.log" >&2; exit 1

#!/usr/bin/env bash
# Starts, as root and idempotently, the stand-ins that ftPhotometer talks to on this machine:
# - the TXT controller: sshd on port 22 with user ROBOPro (password ROBOPro), whose home holds
#   bin/python (Debian's python3), the ftrobopy stand-in (stubs/txt/ftrobopy.py) and its blank
#   camera frame, and a profile that prints "Welcome to FT-txt" with plain "$ " and ">>> " prompts;
# - the printer: CUPS with a cups-pdf queue "PDF" as default printer (the PDFs land in
#   /var/spool/cups-pdf/ or the printing user's ~/PDF).
set -eu
here=$(cd "$(dirname "$0")" && pwd)
need=""
for p in openssh-server python3 cups printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || need="$need $p"
done
if [ -n "$need" ]; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi

# TXT controller
home=/home/ROBOPro
id ROBOPro >/dev/null 2>&1 || useradd -m -s /bin/bash ROBOPro
echo 'ROBOPro:ROBOPro' | chpasswd
mkdir -p "$home/bin" /opt/knobloch/ftrobopy/PICTURES
ln -sf /usr/bin/python3 "$home/bin/python"
cp "$here/txt/ftrobopy.py" "$here/txt/txtimg.jpg" "$home/"
cat > "$home/.bash_profile" <<'PROFILE'
echo "Welcome to FT-txt"
PS1='$ '
export PYTHONSTARTUP="$HOME/.pythonstartup"
PROFILE
# Python without readline keeps its prompt a plain ">>> ".
echo 'import sys; del sys.__interactivehook__' > "$home/.pythonstartup"
chown -R ROBOPro: "$home" /opt/knobloch/ftrobopy
mkdir -p /run/sshd
ssh-keygen -A >/dev/null
(exec 3<>/dev/tcp/127.0.0.1/22) 2>/dev/null || /usr/sbin/sshd

# Printer
running() { lpstat -r 2>/dev/null | grep -q 'is running'; }
running || { rm -f /run/cups/cupsd.pid; /usr/sbin/cupsd; }
for i in $(seq 50); do running && break; sleep 0.2; done
lpstat -p PDF >/dev/null 2>&1 || lpadmin -p PDF -E -v cups-pdf:/ -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
lpadmin -d PDF

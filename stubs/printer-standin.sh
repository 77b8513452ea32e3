#!/usr/bin/env bash
# Printer stand-in for Mirenia.
# Installs CUPS and Debian's printer-driver-cups-pdf if missing, starts cupsd if it is not running,
# and makes the cups-pdf queue "PDF" the default printer. Each print job then becomes a PDF file in
# the submitting user's ~/PDF (root: /root/PDF). That folder is cups-pdf's "Out ${HOME}/PDF" line in
# /etc/cups/cups-pdf.conf (Debian's default; this script puts it there if another Out is set).
# Jobs from a user cups-pdf cannot map to a home go to /var/spool/cups-pdf/ANONYMOUS.
# Try it: echo hi | lp; ls ~/PDF
set -euo pipefail

sudo=; [ "$(id -u)" = 0 ] || sudo=sudo
say() { echo "printer-standin: $*"; }
PATH=$PATH:/usr/sbin:/usr/bin

# 1. Install CUPS, its client tools and cups-pdf when missing.
missing=()
for p in cups cups-client printer-driver-cups-pdf; do
  dpkg -s "$p" >/dev/null 2>&1 || missing+=("$p")
done
if [ ${#missing[@]} -gt 0 ]; then
  say "installing ${missing[*]}"
  export DEBIAN_FRONTEND=noninteractive
  # Waits for a dpkg lock held by another apt-get; 'update' only when the install fails.
  $sudo apt-get -o DPkg::Lock::Timeout=600 install -y --no-install-recommends "${missing[@]}" \
    || { $sudo apt-get -o DPkg::Lock::Timeout=600 update \
         && $sudo apt-get -o DPkg::Lock::Timeout=600 install -y --no-install-recommends "${missing[@]}"; }
fi

# 2. Output folder: ~/PDF of the job's user.
conf=/etc/cups/cups-pdf.conf
if ! grep -qx 'Out ${HOME}/PDF' "$conf"; then
  $sudo sed -i 's|^Out .*|Out ${HOME}/PDF|' "$conf"
  grep -qx 'Out ${HOME}/PDF' "$conf" || echo 'Out ${HOME}/PDF' | $sudo tee -a "$conf" >/dev/null
fi
mkdir -p "$HOME/PDF"

# 3. Start the scheduler (not through the service manager, which a container may lack).
if ! lpstat -r 2>/dev/null | grep -q 'is running'; then
  say "starting cupsd"
  $sudo cupsd
  for _ in $(seq 1 40); do
    lpstat -r 2>/dev/null | grep -q 'is running' && break
    sleep 0.25
  done
  lpstat -r | grep -q 'is running' || { say "cupsd did not start; see /var/log/cups/error_log" >&2; exit 1; }
fi

# 4. The queue PDF, enabled and accepting, as the default printer.
if ! lpstat -v PDF >/dev/null 2>&1; then
  $sudo lpadmin -p PDF -v cups-pdf:/ -E -m lsb/usr/cups-pdf/CUPS-PDF_opt.ppd
fi
$sudo cupsenable PDF
$sudo cupsaccept PDF
$sudo lpadmin -d PDF
say "ready: default printer $(lpstat -d | sed 's/.*: //'), PDFs in $HOME/PDF"

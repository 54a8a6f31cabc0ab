#!/bin/sh
# Puts the web stand-in's local CA (made by standin.py under its data folder, default
# stubs/web/.data/ or $STANDIN_DATA) into the system certificate store and Mono's (cert-sync).
# Run as root (or with sudo); safe to run again.
set -e
here=$(cd "$(dirname "$0")" && pwd)
crt=$(python3 "$here/standin.py" --make-ca)
sudo=; [ "$(id -u)" = 0 ] || sudo=sudo
$sudo mkdir -p /usr/local/share/ca-certificates
# one file per CA, so CAs of other data folders (e.g. a test run's) stay trusted too
name=standin-$(openssl x509 -noout -fingerprint -sha1 -in "$crt" | cut -d= -f2 | tr -d : | cut -c1-12).crt
$sudo cp "$crt" "/usr/local/share/ca-certificates/$name"
$sudo update-ca-certificates >/dev/null 2>&1
if command -v cert-sync >/dev/null 2>&1; then
  $sudo cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
else
  echo "trust-ca.sh: cert-sync not found (install ca-certificates-mono); Mono will not trust the CA" >&2
fi
echo "trusted: $crt"

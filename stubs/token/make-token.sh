#!/usr/bin/env bash
# Stand-in for the company's USB token: makes a test certificate with openssl and puts it, with
# its private key, into the current user's My store (Mono's store). Its subject carries
# "OU=TAX ID:<tax number>" after another part, and its issuer's O= is a CA name the program knows.
# Usage: make-token.sh [tax number]   (default: the stand-in service's registered company)
set -euo pipefail
TAXID="${1:-0105551234567}"
listed=$(certmgr -list -c My 2>/dev/null || true)
if grep -q "TAX ID:$TAXID" <<<"$listed"; then exit 0; fi
work=$(mktemp -d); trap 'rm -rf "$work"' EXIT
cd "$work"
openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj "/C=TH/O=CAT/CN=Test CA" \
  -keyout ca.key -out ca.crt 2>/dev/null
openssl req -newkey rsa:2048 -nodes -subj "/C=TH/O=Test Export Co/OU=TAX ID:$TAXID/CN=Test Exporter" \
  -keyout token.key -out token.csr 2>/dev/null
openssl x509 -req -in token.csr -CA ca.crt -CAkey ca.key -CAcreateserial -days 730 -out token.crt 2>/dev/null
openssl pkcs12 -export -inkey token.key -in token.crt -passout pass:token -out token.pfx \
  -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
certmgr -add -c My token.crt >/dev/null
certmgr -importKey -c -p token My token.pfx >/dev/null
echo "token certificate for TAX ID $TAXID added to the current user's My store"

#!/bin/sh
# zertifikat.sh: test certificates for the HTTPS part of the web stand-in (Web.exe --cert). A local CA stands in for
# the public certificate authorities, and a server certificate signed by it stands in for the certificates of the
# HTTPS hosts the program calls (maps.googleapis.com, maps.google.com, api.mapbox.com).
# Use: sh zertifikat.sh DIR  ->  DIR/web.pfx (for --cert) and DIR/ca.crt, which cert-sync --user adds to the
# Mono trust store of the current user ($HOME/.config/.mono), so the program (under that HOME) accepts it.
set -e
mkdir -p "${1:-.}"
cd "${1:-.}"
openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -keyout ca.key -out ca.crt -subj "/CN=MITARO Web-Stand-in CA" \
  -addext "basicConstraints=critical,CA:TRUE" -addext "keyUsage=critical,keyCertSign,cRLSign"
openssl req -newkey rsa:2048 -nodes -keyout web.key -out web.csr -subj "/CN=maps.googleapis.com"
printf 'subjectAltName=DNS:maps.googleapis.com,DNS:maps.google.com,DNS:api.mapbox.com\nextendedKeyUsage=serverAuth\n' > web.ext
openssl x509 -req -days 3650 -in web.csr -CA ca.crt -CAkey ca.key -CAcreateserial -extfile web.ext -out web.crt
# Mono's TLS library reads only the older PKCS#12 encryption (3DES, SHA-1 MAC).
openssl pkcs12 -export -out web.pfx -inkey web.key -in web.crt -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1
cert-sync --user ca.crt

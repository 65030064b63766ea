#!/usr/bin/env bash
# make-cert.sh: makes the TLS certificate of SmtpStandIn, the stand-in for Gmail's SMTP server used
# in NorreLio's development and tests, and makes Mono (and OpenSSL) trust it, so that NorreLio's
# SmtpClient with EnableSsl=True accepts it unchanged. Needs root (it writes the system trust stores).
#
# usage: make-cert.sh OUTDIR [HOST]      (HOST defaults to localhost; CERT_PASSWORD defaults to standin)
# Leaves OUTDIR/HOST.crt and OUTDIR/HOST.key (PEM) and OUTDIR/HOST.pfx (password CERT_PASSWORD).
# Idempotent: a certificate still valid for 30 days is kept; trust is re-installed only if missing.
set -euo pipefail

out=${1:?usage: make-cert.sh OUTDIR [HOST]}
host=${2:-localhost}
password=${CERT_PASSWORD:-standin}
crt="$out/$host.crt" key="$out/$host.key" pfx="$out/$host.pfx"
anchor="/usr/local/share/ca-certificates/norrelio-smtp-standin-$host.crt"
mkdir -p "$out"

# 1. A self-signed certificate for HOST (CN and subjectAltName; 127.0.0.1 too), good for 10 years.
if ! { [ -s "$key" ] && openssl x509 -in "$crt" -noout -checkend 2592000 >/dev/null 2>&1; }; then
    openssl req -x509 -newkey rsa:2048 -nodes -sha256 -days 3650 \
        -keyout "$key" -out "$crt" -subj "/CN=$host" \
        -addext "subjectAltName=DNS:$host,IP:127.0.0.1" \
        -addext "extendedKeyUsage=serverAuth" 2>/dev/null
    rm -f "$pfx"
    echo "made $crt"
fi
# 2. The same key and certificate as PKCS#12, which is what SmtpStandIn's --cert takes.
if [ ! -s "$pfx" ]; then
    openssl pkcs12 -export -in "$crt" -inkey "$key" -out "$pfx" -passout "pass:$password"
    echo "made $pfx"
fi
chmod 600 "$key" "$pfx"

# 3. Trust: the system's CA list (update-ca-certificates), then Mono's store from that list
#    (cert-sync; Debian's ca-certificates-mono also runs it from update-ca-certificates). cert-sync
#    must be given the whole bundle: it removes from Mono's store every root not in the file.
# Mono keeps each trusted root as certs/Trust/ski-<SubjectKeyIdentifier>...cer (and PEM in new-certs).
ski=$(openssl x509 -in "$crt" -noout -ext subjectKeyIdentifier | tail -1 | tr -d ' :')
in_mono_store() { compgen -G "/usr/share/.mono/certs/Trust/ski-$ski*.cer" >/dev/null; }
if ! cmp -s "$crt" "$anchor" || ! in_mono_store; then
    install -m 644 "$crt" "$anchor"
    update-ca-certificates >/dev/null 2>&1
    cert-sync --quiet /etc/ssl/certs/ca-certificates.crt
    in_mono_store || { echo "make-cert.sh: $crt is not in Mono's trust store" >&2; exit 1; }
    echo "trusted $crt (system and Mono)"
fi
echo "certificate ready: --cert $pfx --certpassword $password"

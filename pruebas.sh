#!/usr/bin/env bash
# Builds the solution and runs every test under Mono, with Xvfb for the forms.
set -euo pipefail
cd "$(dirname "$0")"
export MONO_IOMAP=all
# -noreset: Xvfb would reset whenever its last client leaves and drop a client that connects meanwhile.
if [ -z "${DISPLAY:-}" ]; then
  export DISPLAY=:99
  pgrep -f "Xvfb :99" >/dev/null || { Xvfb :99 -noreset -screen 0 1280x1024x24 >/dev/null 2>&1 & sleep 1; }
fi
dotnet build Gestion.sln -v q -nologo
# The databases of company 1 on the SQL Server stand-in: Tablas action 0 creates those that are missing, action 1
# (with the settings file Tablas reads, written with Zalrera's ArchivoXml) brings existing ones up to date.
if [ -f stubs/sqlserver/arranca.sh ]; then
  source stubs/sqlserver/arranca.sh
  tablas="$PWD/Tablas/src/bin/Debug/Tablas.exe"
  mkdir -p /tmp/tablas
  cat > /tmp/tablas/Gestion.exe.config <<'EOF'
<?xml version="1.0" encoding="utf-8"?>
<configuration>
  <appSettings>
    <add key="Base de datos" value="tSAN7YY46JQ=" />
    <add key="Base de datosG" value="tQglBu0x3H/DPXhCoqwm5A==" />
    <add key="Base de datosC" value="LR+J+6RTjcfbLGIVUv/5oA==" />
    <add key="Servidor" value="jUlsFdaCDeUwTXn/DZjb6A==" />
  </appSettings>
</configuration>
EOF
  (cd /tmp/tablas && mono "$tablas" 0 x localhost 2026 1 /tmp/tablas/ && mono "$tablas" 1 /tmp/tablas/Gestion.exe x 2026 1 /tmp/tablas/)
fi
export PATH="$PWD/stubs/vbnc:$PATH"                          # Mono's VBCodeProvider runs vbnc from PATH (ExpressionEngine)
# SMTP server on loopback for Logica.Correo: exim4 with STARTTLS (Correo.Enviar always asks for it) and a certificate
# for localhost made here, trusted by the system and by Mono's store. Exim keeps the certificate it loaded: restart.
if [ ! -f /usr/local/share/ca-certificates/exim-localhost.crt ] || ! grep -qsx 'MAIN_TLS_ENABLE = yes' /etc/exim4/exim4.conf.localmacros; then
  openssl req -x509 -newkey rsa:2048 -nodes -days 3650 -subj /CN=localhost -addext subjectAltName=DNS:localhost \
    -keyout /etc/exim4/exim.key -out /etc/exim4/exim.crt 2>/dev/null
  chown root:Debian-exim /etc/exim4/exim.key; chmod 640 /etc/exim4/exim.key
  cp /etc/exim4/exim.crt /usr/local/share/ca-certificates/exim-localhost.crt
  update-ca-certificates >/dev/null 2>&1; cert-sync /etc/ssl/certs/ca-certificates.crt >/dev/null
  grep -qsx 'MAIN_TLS_ENABLE = yes' /etc/exim4/exim4.conf.localmacros || echo 'MAIN_TLS_ENABLE = yes' >> /etc/exim4/exim4.conf.localmacros
  update-exim4.conf; service exim4 restart >/dev/null
fi
service exim4 status >/dev/null || service exim4 start >/dev/null
dotnet test Gestion.sln --no-build -nologo 2>&1 | tee /tmp/pruebas.log
# A project's summary line can come after other output on the same line: take it wherever it stands.
grep -oE '(Passed|Failed)! +- +Failed: +[0-9]+, Passed: +[0-9]+' /tmp/pruebas.log | sed -E 's/.*Failed: +([0-9]+), Passed: +([0-9]+)/\2 \1/' \
  | awk '{p+=$1; f+=$2} END {print p " passed, " f " failed"; exit (f > 0)}'

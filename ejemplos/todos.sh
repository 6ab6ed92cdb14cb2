#!/usr/bin/env bash
# Runs every example for a few seconds and writes what each printed; fails if one does not end well.
#     bash ejemplos/todos.sh [SERVIDOR] [EMPRESA]
# Needs the built solution, the SQL Server stand-in (source stubs/sqlserver/arranca.sh) with the databases
# made by Tablas, and a display (DISPLAY, e.g. Xvfb :99). EJEMPLO_SEGUNDOS (5) is how long each one stays open.
cd "$(dirname "$0")"
export EJEMPLO_SEGUNDOS="${EJEMPLO_SEGUNDOS:-5}"
fallos=0
for parte in ArticulosTPV BotonesTPV FACTURACSTD FacturaSTDTPV GPieDocumento GDatosDireccion InventarioSTD \
             GLineasTPV CodBarras gestionrma LineasTPVSTD PedidoCTPV Zalrera; do
  echo "== $parte"
  mono bin/Debug/Ejemplos.exe "$parte" "$@" || { echo "!! $parte ended with $?"; fallos=$((fallos + 1)); }
done
echo "$fallos examples failed"
[ "$fallos" -eq 0 ]

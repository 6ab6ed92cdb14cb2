# Stand-in for Microsoft SQL Server (stubs/sqlserver): starts a throwaway Kerberos realm on loopback and the
# TDS stand-in that keeps each database in a SQLite file. Source it, from anywhere:
#     source stubs/sqlserver/arranca.sh
# It is idempotent: what already runs is left running. It exports KRB5_CONFIG and KRB5CCNAME, which every
# client process (SqlClient with integrated security) needs.
# Settings (environment, optional): SQLSERVER_PUERTO (1433), SQLSERVER_DATOS (<repo>/datos/sqlserver),
# SQLSERVER_TRABAJO (/tmp/sqlserver-standin: realm, log), SQLSERVER_KDC_PUERTO (60088).

_ss_dir="$(cd "$(dirname "${BASH_SOURCE[0]}")" && pwd)"
_ss_raiz="$(cd "$_ss_dir/../.." && pwd)"
export SQLSERVER_PUERTO="${SQLSERVER_PUERTO:-1433}"
export SQLSERVER_DATOS="${SQLSERVER_DATOS:-$_ss_raiz/datos/sqlserver}"
export SQLSERVER_TRABAJO="${SQLSERVER_TRABAJO:-/tmp/sqlserver-standin}"
_ss_kdcpuerto="${SQLSERVER_KDC_PUERTO:-60088}"
_ss_krb="$SQLSERVER_TRABAJO/krb"
_ss_reino="SQLSERVER.STANDIN"
_ss_usuario="$(id -un)"
mkdir -p "$_ss_krb" "$SQLSERVER_DATOS"

# Kerberos realm on loopback: the client asks a ticket for MSSQLSvc/localhost[:port] before LOGIN7.
cat > "$_ss_krb/krb5.conf" <<EOF
[libdefaults]
    default_realm = $_ss_reino
    dns_lookup_kdc = false
    dns_lookup_realm = false
    rdns = false
    dns_canonicalize_hostname = false
    udp_preference_limit = 1
[realms]
    $_ss_reino = {
        kdc = 127.0.0.1:$_ss_kdcpuerto
    }
[domain_realm]
    localhost = $_ss_reino
    .localhost = $_ss_reino
EOF
cat > "$_ss_krb/kdc.conf" <<EOF
[kdcdefaults]
    kdc_listen = 127.0.0.1:$_ss_kdcpuerto
    kdc_tcp_listen = 127.0.0.1:$_ss_kdcpuerto
[realms]
    $_ss_reino = {
        database_name = $_ss_krb/principal
        key_stash_file = $_ss_krb/stash
        acl_file = $_ss_krb/kadm5.acl
        max_life = 7d
        max_renewable_life = 7d
    }
[logging]
    kdc = FILE:$_ss_krb/kdc.log
EOF
touch "$_ss_krb/kadm5.acl"
export KRB5_CONFIG="$_ss_krb/krb5.conf"
export KRB5_KDC_PROFILE="$_ss_krb/kdc.conf"
export KRB5CCNAME="FILE:$_ss_krb/ccache"

if [ ! -f "$_ss_krb/principal" ]; then
    kdb5_util create -s -r "$_ss_reino" -P "standin-$$-$RANDOM" >/dev/null 2>&1
fi
for _ss_p in "$_ss_usuario" "MSSQLSvc/localhost" "MSSQLSvc/localhost:$SQLSERVER_PUERTO" \
             "MSSQLSvc/127.0.0.1" "MSSQLSvc/127.0.0.1:$SQLSERVER_PUERTO" "MSSQLSvc/localhost:sqlexpress"; do
    if ! kadmin.local -r "$_ss_reino" -q "getprinc $_ss_p" 2>/dev/null | grep -q '^Principal:'; then
        kadmin.local -r "$_ss_reino" -q "addprinc -randkey $_ss_p" >/dev/null 2>&1
    fi
done
if [ ! -f "$_ss_krb/usuario.keytab" ]; then
    kadmin.local -r "$_ss_reino" -q "ktadd -k $_ss_krb/usuario.keytab -norandkey $_ss_usuario" >/dev/null 2>&1
fi
_ss_kdc() { (exec 3<>"/dev/tcp/127.0.0.1/$_ss_kdcpuerto") 2>/dev/null; }
if ! _ss_kdc; then
    krb5kdc -r "$_ss_reino" -P "$_ss_krb/kdc.pid"
    for _ss_i in $(seq 1 40); do
        _ss_kdc && break
        sleep 0.25
    done
fi
kinit -k -t "$_ss_krb/usuario.keytab" "$_ss_usuario@$_ss_reino"

# The stand-in itself: built if needed, started in the background if nothing listens on the port.
_ss_escucha() { (exec 3<>"/dev/tcp/127.0.0.1/$SQLSERVER_PUERTO") 2>/dev/null; }
if ! _ss_escucha; then
    _ss_dll="$_ss_dir/bin/Debug/SqlServerStandIn.dll"
    if [ ! -f "$_ss_dll" ] || [ -n "$(find "$_ss_dir" -maxdepth 1 \( -name '*.vb' -o -name '*.vbproj' \) -newer "$_ss_dll")" ]; then
        dotnet build "$_ss_dir/SqlServerStandIn.vbproj" -nologo -v q >"$SQLSERVER_TRABAJO/build.log" 2>&1 \
            || { cat "$SQLSERVER_TRABAJO/build.log"; return 1 2>/dev/null || exit 1; }
    fi
    setsid nohup dotnet "$_ss_dll" --puerto "$SQLSERVER_PUERTO" --datos "$SQLSERVER_DATOS" \
        >>"$SQLSERVER_TRABAJO/servidor.log" 2>&1 < /dev/null &
    for _ss_i in $(seq 1 120); do
        _ss_escucha && break
        sleep 0.5
    done
    _ss_escucha || { echo "SQL Server stand-in did not start; see $SQLSERVER_TRABAJO/servidor.log" >&2; tail -20 "$SQLSERVER_TRABAJO/servidor.log" >&2; return 1 2>/dev/null || exit 1; }
fi
unset _ss_dir _ss_raiz _ss_kdcpuerto _ss_krb _ss_reino _ss_usuario _ss_p _ss_dll _ss_i
unset -f _ss_escucha _ss_kdc

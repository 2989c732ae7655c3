#!/bin/bash
# Installs what is missing (Mono, Xvfb, Samba), builds every part, starts the stand-in domain
# controller and runs every test project under Mono and Xvfb. Ends with "N passed, N failed".
set -e
cd "$(dirname "$0")"
missing=""
command -v mono >/dev/null || missing="$missing mono-complete"
command -v xvfb-run >/dev/null || missing="$missing xvfb xauth"
command -v samba-tool >/dev/null || missing="$missing samba samba-ad-dc winbind"
command -v ldapsearch >/dev/null || missing="$missing ldap-utils"
command -v gcc >/dev/null || missing="$missing gcc libc6-dev"
if [ -n "$missing" ]; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y $missing
fi
dotnet build BulkADUsers.slnx -nologo -v q
[ -f stubs/samba/dc.sh ] && bash stubs/samba/dc.sh start
bash stubs/Excel/register.sh
export XDG_DATA_HOME="$(mktemp -d)" MONO_IOMAP=all PATH="$PWD/stubs/cscript:$PATH" ADSI_SERVER=localhost ADSI_USER=Administrator@corp.example ADSI_PASSWORD='P@ssw0rd1'
runner=$(ls ~/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe)
passed=0; failed=0; status=0
for dll in tests/*/bin/Debug/net48/*.Tests.dll; do
    # Mono's libgdiplus now and then aborts the whole runner (a double free in GdipDeleteFont) and
    # its crash dumper then hangs. A runner that ends without its summary line is stopped and run
    # once more on a freshly seeded directory.
    for try in 1 2; do
        rc=0; out=$(timeout -k 10 600 xvfb-run -a mono "$runner" "$dll" 2>&1) || rc=1
        echo "$out"
        line=$(echo "$out" | grep -o 'Total: [0-9]*, Errors: [0-9]*, Failed: [0-9]*' | tail -1)
        [ -n "$line" ] && break
        [ -f stubs/samba/dc.sh ] && bash stubs/samba/dc.sh reset
    done
    [ "$rc" -ne 0 ] && status=1
    [ -z "$line" ] && { status=1; continue; }
    read total errors fails <<<"$(echo "$line" | grep -o '[0-9]*' | tr '\n' ' ')"
    failed=$((failed + fails + errors)); passed=$((passed + total - fails))
done
echo "$passed passed, $failed failed"
[ "$failed" -eq 0 ] && exit $status || exit 1

#!/usr/bin/env bash
# Stand-in for Active Directory (a Windows domain controller, which can't be had here):
# a real Samba AD domain controller from Debian's packages, provisioned into <repo>/.dc and
# serving LDAP on loopback only (127.0.0.1:389, global catalog on 3268). Nothing leaves this machine.
#
# Usage: bash stubs/samba/dc.sh start|stop|reset|status
#   start   provision + seed <repo>/.dc if it holds no seeded domain, then run samba in the
#           background (log in .dc/samba.log) and wait until LDAP answers. No-op if running.
#   stop    stop that samba and wait for it to end.
#   reset   stop, delete .dc, start (fresh provision and seed).
#   status  exit 0 if running, 1 if not.
#
# Sample domain CORP / corp.example, base DC=corp,DC=example. Every password is P@ssw0rd1.
#   Administrator@corp.example (CORP\Administrator)      domain admin
#   OU=Staff:                  jdoe    John Doe       telephoneNumber, mobile, otherTelephone (2)
#                              asmith  Alice Smith    manager = John Doe
#                              bjones  Bob Jones      logonHours: all hours Mon-Fri (UTC), none Sat/Sun
#                              cwhite  Carol White
#   OU=Sales,OU=Staff:         dgreen  David Green
#                              ebrown  Emma Brown     LOCKED OUT (lockoutTime set by 5 failed binds)
#                              fblack  Frank Black    DISABLED (userAccountControl 514)
#                              gking   George King    primaryGroupID = RID of Contractors
#   CN=Users:                  hlee    Helen Lee
#                              ijames  Ian James      member of PasswordControl_Invisible
#   OU=Moved:                  empty (target for moves)
#   (besides these only the built-in Administrator, Guest (disabled), krbtgt (disabled);
#    Administrator's password never expires, the seeded users' after 42 days: `reset` renews)
# Groups (global security):
#   CN=Staff Group,OU=Staff                 jdoe, asmith, bjones, Sales Group (nested)
#   CN=Sales Group,OU=Sales,OU=Staff        dgreen, ebrown, fblack
#   CN=Contractors,CN=Users                 hlee (member) + gking (primary group, not in member)
#   CN=PasswordControl_Invisible,CN=Users   ijames
# Password policy: complexity on, min length 7, history 24, min age 0, max age 42 days,
#   lockout after 5 bad passwords, locked until unlocked (Administrator is never locked by Samba).
#   The old password stops working at once after a change/reset (Samba's default allows it 60 min).
set -euo pipefail

ROOT="$(cd "$(dirname "$0")/../.." && pwd)"
DIR="$ROOT/.dc"
CONF="$DIR/etc/smb.conf"
PASS='P@ssw0rd1'
BASE='DC=corp,DC=example'
URI='ldap://127.0.0.1'
AUTH=(-x -H "$URI" -D 'Administrator@corp.example' -w "$PASS")

die() { echo "dc.sh: $*" >&2; exit 1; }

ensure_packages() {
  if ! command -v samba-tool >/dev/null || ! command -v samba >/dev/null || ! command -v ldapsearch >/dev/null; then
    apt-get update
    DEBIAN_FRONTEND=noninteractive apt-get install -y samba samba-ad-dc ldap-utils winbind
  fi
}

pid_of() { [ -f "$DIR/samba.pid" ] && tr -dc '0-9' < "$DIR/samba.pid" || true; }

running() {
  local pid; pid="$(pid_of)"
  [ -n "$pid" ] && [ "$(cat "/proc/$pid/comm" 2>/dev/null)" = samba ] \
    && ! grep -q '^State:.*zombie' "/proc/$pid/status" 2>/dev/null
}

answers() { ldapsearch "${AUTH[@]}" -b "$BASE" -s base dn >/dev/null 2>&1; }

provision() {
  rm -rf "$DIR"
  mkdir -p "$DIR"
  # --configfile=/dev/null: don't copy settings from /etc/samba/smb.conf into ours
  samba-tool domain provision --configfile=/dev/null --targetdir="$DIR" \
    --realm=CORP.EXAMPLE --domain=CORP --server-role=dc --dns-backend=NONE \
    --adminpass="$PASS" --host-ip=127.0.0.1 --host-name=dc1 --use-rfc2307 \
    > "$DIR/provision.log" 2>&1 || { tail -20 "$DIR/provision.log" >&2; die "provision failed"; }
  sed -i "/^\[global\]/a\\
\tldap server require strong auth = no\\
\tinterfaces = lo\\
\tbind interfaces only = yes\\
\tpid directory = $DIR\\
\tncalrpc dir = $DIR/ncalrpc\\
\twinbindd socket directory = $DIR/winbindd\\
\tntp signd socket directory = $DIR/ntp_signd\\
\tlog file = $DIR/log.%m\\
\told password allowed period = 0" "$CONF"
}

launch() {
  answers && die "something else already answers on 127.0.0.1:389; stop it first"
  # own session so it outlives the caller; no stdin/stdout held open
  setsid samba -i -s "$CONF" --option="server services = ldap" > "$DIR/samba.log" 2>&1 < /dev/null &
  local spid=$! i
  for i in $(seq 1 300); do
    answers && return 0
    if [ "$i" -gt 10 ] && ! kill -0 "$spid" 2>/dev/null && ! running; then
      tail -20 "$DIR/samba.log" >&2; die "samba exited"
    fi
    sleep 0.2
  done
  tail -20 "$DIR/samba.log" >&2
  die "samba did not answer on $URI within 60 s"
}

pw() { printf '"%s"' "$1" | iconv -f UTF-8 -t UTF-16LE | base64 -w0; }

# user <cn> <sam> <given> <sn> <parent> [uac] [extra LDIF lines...]
user() {
  local cn=$1 sam=$2 given=$3 sn=$4 parent=$5 uac=${6:-512}; shift $(( $# < 6 ? $# : 6 ))
  printf 'dn: CN=%s,%s\nobjectClass: user\nsAMAccountName: %s\nuserPrincipalName: %s@corp.example\n' "$cn" "$parent" "$sam" "$sam"
  printf 'givenName: %s\nsn: %s\ndisplayName: %s\nmail: %s@corp.example\nunicodePwd:: %s\nuserAccountControl: %s\n' \
    "$given" "$sn" "$cn" "$sam" "$(pw "$PASS")" "$uac"
  local l; for l in "$@"; do printf '%s\n' "$l"; done
  echo
}

seed() {
  local staff="OU=Staff,$BASE" sales="OU=Sales,OU=Staff,$BASE" users="CN=Users,$BASE"
  # password / lockout policy (lockoutDuration "forever": locked until an admin unlocks)
  ldapmodify "${AUTH[@]}" > /dev/null <<EOF
dn: $BASE
changetype: modify
replace: minPwdLength
minPwdLength: 7
-
replace: minPwdAge
minPwdAge: 0
-
replace: pwdProperties
pwdProperties: 1
-
replace: lockoutThreshold
lockoutThreshold: 5
-
replace: lockoutDuration
lockoutDuration: -9223372036854775808
-
replace: lockOutObservationWindow
lockOutObservationWindow: -18000000000
EOF
  # logonHours: 21 bytes, one bit per hour from Sunday 00:00 UTC; all hours Monday..Friday
  local hours
  hours="$( { printf '\x00\x00\x00'; for _ in 1 2 3 4 5; do printf '\xff\xff\xff'; done; printf '\x00\x00\x00'; } | base64 -w0)"
  {
    for ou in "OU=Staff,$BASE" "OU=Sales,OU=Staff,$BASE" "OU=Moved,$BASE"; do
      printf 'dn: %s\nobjectClass: organizationalUnit\n\n' "$ou"
    done
    user "John Doe"    jdoe   John  Doe   "$staff" 512 \
      "telephoneNumber: +1 555 0100" "mobile: +1 555 0101" "otherTelephone: +1 555 0102" "otherTelephone: +1 555 0103" \
      "title: Manager" "department: Staff"
    user "Alice Smith" asmith Alice Smith "$staff" 512 "manager: CN=John Doe,$staff" "telephoneNumber: +1 555 0110" \
      "title: Assistant" "department: Staff"
    user "Bob Jones"   bjones Bob   Jones "$staff" 512 "logonHours:: $hours"
    user "Carol White" cwhite Carol White "$staff"
    user "David Green" dgreen David Green "$sales" 512 "department: Sales"
    user "Emma Brown"  ebrown Emma  Brown "$sales" 512 "department: Sales"
    user "Frank Black" fblack Frank Black "$sales" 514 "department: Sales"
    user "George King" gking  George King "$sales" 512 "department: Sales"
    user "Helen Lee"   hlee   Helen Lee   "$users"
    user "Ian James"   ijames Ian   James "$users"
    printf 'dn: CN=Sales Group,%s\nobjectClass: group\nsAMAccountName: Sales Group\n' "$sales"
    printf 'member: CN=%s,%s\n' "David Green" "$sales" "Emma Brown" "$sales" "Frank Black" "$sales"; echo
    printf 'dn: CN=Staff Group,%s\nobjectClass: group\nsAMAccountName: Staff Group\n' "$staff"
    printf 'member: CN=%s,%s\n' "John Doe" "$staff" "Alice Smith" "$staff" "Bob Jones" "$staff" "Sales Group" "$sales"; echo
    printf 'dn: CN=Contractors,%s\nobjectClass: group\nsAMAccountName: Contractors\n' "$users"
    printf 'member: CN=%s,%s\n' "Helen Lee" "$users" "George King" "$sales"; echo
    printf 'dn: CN=PasswordControl_Invisible,%s\nobjectClass: group\nsAMAccountName: PasswordControl_Invisible\n' "$users"
    printf 'member: CN=Ian James,%s\n\n' "$users"
  } > "$DIR/seed.ldif"
  ldapadd "${AUTH[@]}" -f "$DIR/seed.ldif" > /dev/null
  # Administrator's password never expires (a kept .dc stays usable past maxPwdAge); the provision's
  # dns-dc1 account (only for DNS updates, none here) goes, so only the accounts above are extra
  ldapmodify "${AUTH[@]}" > /dev/null <<EOF
dn: CN=Administrator,$users
changetype: modify
replace: userAccountControl
userAccountControl: 66048

dn: CN=dns-dc1,$users
changetype: delete
EOF
  # make Contractors gking's primary group (this also drops gking from its member list)
  local rid
  rid="$(ldapsearch "${AUTH[@]}" -LLL -b "CN=Contractors,$users" -s base primaryGroupToken | sed -n 's/^primaryGroupToken: //p')"
  [ -n "$rid" ] || die "no primaryGroupToken for Contractors"
  printf 'dn: CN=George King,%s\nchangetype: modify\nreplace: primaryGroupID\nprimaryGroupID: %s\n' "$sales" "$rid" \
    | ldapmodify "${AUTH[@]}" > /dev/null
  # lock ebrown out: 5 failed simple binds
  local i
  for i in 1 2 3 4 5; do
    ldapsearch -x -H "$URI" -D ebrown@corp.example -w wrong-password -b '' -s base dn >/dev/null 2>&1 || true
  done
  ldapsearch "${AUTH[@]}" -LLL -b "$sales" '(sAMAccountName=ebrown)' lockoutTime | grep -Eq '^lockoutTime: [1-9]' \
    || die "ebrown did not get locked out"
  touch "$DIR/.seeded"
}

start() {
  if running && [ ! -f "$DIR/.seeded" ]; then stop; fi   # left over from a failed seed
  if running; then
    answers || die "samba (pid $(pid_of)) runs but does not answer on $URI; see $DIR/samba.log"
    echo "dc.sh: already running (pid $(pid_of))"
    return 0
  fi
  ensure_packages
  local fresh=0
  if [ ! -f "$DIR/.seeded" ]; then fresh=1; provision; fi
  launch
  if [ "$fresh" = 1 ]; then seed; fi
  echo "dc.sh: running (pid $(pid_of)) on $URI, base $BASE"
}

stop() {
  running || { echo "dc.sh: not running"; return 0; }
  local pid i; pid="$(pid_of)"
  kill -TERM "$pid" 2>/dev/null || true
  for i in $(seq 1 150); do          # up to 30 s for it to end and free the port
    if ! running && ! answers; then break; fi
    sleep 0.2
  done
  if running || answers; then kill -KILL -- "-$pid" 2>/dev/null || true; sleep 1; fi
  rm -f "$DIR/samba.pid"
  echo "dc.sh: stopped"
}

case "${1:-}" in
  start) start ;;
  stop) stop ;;
  reset) stop; rm -rf "$DIR"; start ;;
  status) if running; then echo "dc.sh: running (pid $(pid_of))"; else echo "dc.sh: not running"; exit 1; fi ;;
  *) echo "usage: $0 start|stop|reset|status" >&2; exit 2 ;;
esac

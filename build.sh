#!/usr/bin/env bash
# Builds, tests and starts the programs. See README.md.
#   ./build.sh test                        install what a fresh machine lacks, build, run every test
#   ./build.sh build                       build the solution only
#   ./build.sh start                       start the main program against the SQL Server and update stand-ins
#   ./build.sh start-dbutilities [switch]  start the Database Utilities program against the SQL Server stand-in
set -uo pipefail
cd "$(dirname "$0")"
ROOT=$(pwd)
export MONO_IOMAP=${MONO_IOMAP:-all}

install_deps() {
    local need=""
    command -v mono >/dev/null || need=1
    command -v Xvfb >/dev/null || need=1
    [ -f /usr/lib/mono/4.5/Microsoft.VisualBasic.dll ] || need=1
    [ -f /usr/lib/python3/dist-packages/aiosmtpd/__init__.py ] || need=1
    if [ -n "$need" ] && [ "$(id -u)" = 0 ]; then
        apt-get update -q >/dev/null
        DEBIAN_FRONTEND=noninteractive apt-get install -y -q mono-complete xvfb xauth python3-aiosmtpd >/dev/null
    fi
}

build() {
    dotnet build "$ROOT/JalnoRen.sln" -v q -nologo -clp:ErrorsOnly
}

run_tests() {
    local runner="$HOME/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe"
    local passed=0 failed=0 out dll total bad log run
    log=$(mktemp)
    for dll in "$ROOT"/tests/*/bin/Debug/*.Tests.dll; do
        [ -f "$dll" ] || continue
        # A test assembly that hangs (a window waiting on an event that never comes, or Mono unloading
        # the test domain after the run) is stopped after 5 minutes and run once more; a second hang
        # counts as a failure.
        # The output goes through a file: a stand-in left behind by a stopped run keeps its
        # inherited stderr open, and a command substitution would wait for it.
        # Each assembly runs under its own X display, so that a display lost in one costs no other.
        run=(with_display timeout -k 10 300 mono "$runner" "$dll" -noshadow -nocolor -parallel none)
        "${run[@]}" >"$log" 2>&1
        # (124: stopped; 137: killed 10 s later, when Mono ignored the stop)
        case $? in 124|137) "${run[@]}" >"$log" 2>&1 ;; esac
        # An assembly whose X display did not come up fails at its first window: it runs once more too.
        grep -q "Could not open display" "$log" && "${run[@]}" >"$log" 2>&1
        out=$(cat "$log")
        echo "$out" | grep -vE "^\s*$" | grep -vE "^\s+(Discover|Start|Finish)" 
        total=$(echo "$out" | grep -oE "Total: [0-9]+" | tail -1 | grep -oE "[0-9]+")
        bad=$(echo "$out" | grep -oE "Failed: [0-9]+" | tail -1 | grep -oE "[0-9]+")
        errs=$(echo "$out" | grep -oE "Errors: [0-9]+" | tail -1 | grep -oE "[0-9]+")
        if [ -z "$total" ]; then failed=$((failed + 1)); continue; fi
        failed=$((failed + bad + errs))
        passed=$((passed + total - bad))
    done
    rm -f "$log"
    echo "$passed passed, $failed failed"
    [ "$failed" = 0 ] && [ "$passed" -gt 0 ]
}

# Starts the SQL Server stand-in (stubs/SqlServer) on a free port; sets SQL_PORT and SQL_PID.
start_sqlserver() {
    local out
    out=$(mktemp)
    SQL_LOG="${SQL_LOG:-$(mktemp /tmp/sqlserver-standin.XXXXXX.log)}"
    mono "$ROOT/stubs/SqlServer/bin/Debug/SqlServerStandIn.exe" --port 0 --log "$SQL_LOG" >"$out" &
    SQL_PID=$!
    for _ in $(seq 100); do grep -q "listening on" "$out" && break; sleep 0.1; done
    SQL_PORT=$(grep -oE "[0-9]+$" "$out"); rm -f "$out"
    [ -n "$SQL_PORT" ] || { kill "$SQL_PID" 2>/dev/null; echo "the SQL Server stand-in did not start" >&2; return 1; }
    echo "SQL Server stand-in on 127.0.0.1,$SQL_PORT; requests in $SQL_LOG"
}

# Runs a command on the display there is or, when there is none, under an X server of its own, on a
# display number that the server picks itself (two runs at once cannot take the same one).
with_display() {
    local num xpid rc
    [ -n "${DISPLAY:-}" ] && { "$@"; return; }
    num=$(mktemp)
    Xvfb -displayfd 3 -screen 0 1280x1024x24 -nolisten tcp 3>"$num" 2>/dev/null &
    xpid=$!
    for _ in $(seq 100); do [ -s "$num" ] && break; sleep 0.1; done
    DISPLAY=":$(cat "$num")" "$@"
    rc=$?
    kill "$xpid" 2>/dev/null; wait "$xpid" 2>/dev/null
    rm -f "$num"
    return $rc
}

# Runs a Windows Forms program under Mono, in Xvfb when there is no display.
run_program() {
    with_display mono "$@"
}

# Starts the Database Utilities program (built beside SAS.exe) against the SQL Server stand-in; extra
# arguments are its switches.
start_dbutilities() {
    local exe="$ROOT/src/JalnoRen.GUI/bin/Debug/DatabaseUtilities.exe" rc
    [ -f "$exe" ] || { install_deps; build || return 1; }
    start_sqlserver || return 1
    run_program "$exe" "/SVR:127.0.0.1,$SQL_PORT" "$@"
    rc=$?
    kill "$SQL_PID" 2>/dev/null; wait "$SQL_PID" 2>/dev/null
    return $rc
}

# Starts the main program against the SQL Server and update stand-ins. The login takes a
# customer's server and database from the logins file in the user's application data (the
# program's saved setting); customer 1 is pointed there at the SQL Server stand-in.
start_main() {
    local exe="$ROOT/src/JalnoRen.GUI/bin/Debug/SAS.exe" run updpid rc
    [ -f "$exe" ] || { install_deps; build || return 1; }
    start_sqlserver || return 1
    run=$(mktemp -d)
    mkdir -p "$run/updates"
    mono "$ROOT/stubs/UpdateService/bin/Debug/UpdateServiceStandIn.exe" --port 8081 --root "$run/updates" >"$run/update.out" 2>&1 &
    updpid=$!
    export XDG_DATA_HOME="$run/data"
    mkdir -p "$XDG_DATA_HOME/JalnoRen/School Accounting System SQL"
    cat >"$XDG_DATA_HOME/JalnoRen/School Accounting System SQL/AllLogins.xml" <<XML
<?xml version="1.0" standalone="yes"?>
<dsLogins xmlns="http://tempuri.org/Logins.xsd">
  <Login><CustomerID>1</CustomerID><DatabaseName>SAS</DatabaseName><ServerName>127.0.0.1,$SQL_PORT</ServerName></Login>
  <LastLogin><CustomerID>1</CustomerID><UserID /></LastLogin>
</dsLogins>
XML
    echo "update stand-in on 127.0.0.1:8081"
    (cd "$(dirname "$exe")" && run_program SAS.exe "$@")
    rc=$?
    kill "$SQL_PID" "$updpid" 2>/dev/null; wait "$SQL_PID" "$updpid" 2>/dev/null
    return $rc
}

case "${1:-test}" in
    build) install_deps; build ;;
    test)
        install_deps
        if ! build; then echo "0 passed, 1 failed"; exit 1; fi
        run_tests ;;
    test-only) run_tests ;;
    start) shift; start_main "$@" ;;
    start-dbutilities) shift; start_dbutilities "$@" ;;
    *) echo "usage: $0 test|build|start|start-dbutilities" >&2; exit 2 ;;
esac

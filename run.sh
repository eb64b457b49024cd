#!/usr/bin/env bash
# Starts Automated Work Order Generation on the sample company, or runs the tests.
#   ./run.sh          build if needed, create the sample database if it does not exist, start the program
#   ./run.sh test     build everything and run the tests (dotnet test on Mono)
#   ./run.sh reset    drop the sample database, so the next start loads schema.sql and sample.sql anew
set -euo pipefail
cd "$(dirname "$0")"
here=$(pwd)
mode=${1:-start}

export CDBSERVER=${CDBSERVER:-127.0.0.1}
export PGUSER=${PGUSER:-autowo} PGPASSWORD=${PGPASSWORD:-autowo}
export GS_CMPNY=${GS_CMPNY:-01} GS_USER=${GS_USER:-planner} GS_USERID=${GS_USERID:-1} GS_TRMNL=${GS_TRMNL:-1}
export LC1=${LC1:-1} LC2=${LC2:-1} GSDEBUG=${GSDEBUG:-3}
export GLOBALDIR=${GLOBALDIR:-$here/.run/global} GSSTEMP=${GSSTEMP:-$here/.run/temp}
export MONO_IOMAP=all
config=Debug
# The relocated copy in <GLOBALDIR>\Debug\Bin finds the libraries in the build folder.
export MONO_PATH=$here/src/bin/$config/net48

# PostgreSQL on 127.0.0.1 only, with a login role for the program.
pg_up() {
  pg_ctlcluster 15 main status >/dev/null 2>&1 || pg_ctlcluster 15 main start
  runuser -u postgres -- psql -U postgres -qtAc "SELECT 1 FROM pg_roles WHERE rolname='$PGUSER'" | grep -q 1 ||
    runuser -u postgres -- psql -U postgres -qc "CREATE ROLE \"$PGUSER\""
  runuser -u postgres -- psql -U postgres -qc "ALTER ROLE \"$PGUSER\" LOGIN CREATEDB PASSWORD '$PGPASSWORD'"
}

# A new database from stubs/GSSEO/schema.sql and sample.sql, when it does not exist yet.
db_create() {
  local db=$1
  if ! psql -h "$CDBSERVER" -d postgres -qtAc "SELECT 1 FROM pg_database WHERE datname='$db'" | grep -q 1; then
    createdb -h "$CDBSERVER" "$db"
    psql -h "$CDBSERVER" -d "$db" -q -v ON_ERROR_STOP=1 -f stubs/GSSEO/schema.sql -f stubs/GSSEO/sample.sql >/dev/null
  fi
}

display() {
  if [ -z "${DISPLAY:-}" ]; then
    export DISPLAY=:77
    pgrep -f "Xvfb :77" >/dev/null || { Xvfb :77 -screen 0 1600x1000x24 >/dev/null 2>&1 & sleep 1; }
  fi
}

# Host programs the code starts: the COBOL runtime, SupplyAndDemand and the GAB script runner.
hosts() {
  mkdir -p "$GLOBALDIR/wrun" "$GLOBALDIR/GAB" "$GSSTEMP/bin"
  cp stubs/wruncbl/bin/$config/net48/wruncbl.exe "$GLOBALDIR/wrun/"
  cp stubs/SupplyAndDemand/bin/$config/net48/SupplyAndDemand.exe "$GSSTEMP/bin/"
  cp stubs/GabRunner/bin/$config/net48/GabRunner.exe "$GLOBALDIR/GAB/"
  cp stubs/GabRunner/sample/*.sh "$GLOBALDIR/GAB/"
}

pg_up
display
case $mode in
  test)
    export COMMONDB=${COMMONDB:-autowo_test}
    dotnet build AutoWOGeneration.sln
    dropdb -h "$CDBSERVER" --if-exists "$COMMONDB"
    db_create "$COMMONDB"
    hosts
    dotnet test AutoWOGeneration.sln --no-build
    ;;
  reset)
    dropdb -h "$CDBSERVER" --if-exists "${COMMONDB:-autowo}"
    ;;
  *)
    export COMMONDB=${COMMONDB:-autowo}
    [ -f src/bin/$config/net48/AutoWOGenerationUI.exe ] || dotnet build AutoWOGeneration.sln
    db_create "$COMMONDB"
    hosts
    exec mono src/bin/$config/net48/AutoWOGenerationUI.exe
    ;;
esac

# Starts what stands in for SQL Server here: MariaDB on 127.0.0.1 with its data in a temporary
# folder, the databases MELBERIA and SAMS built from database/*.sql (file-name order), and the
# SQL Server stand-in (stubs/SqlServer) on 127.0.0.1:1433. Also sets up the client side of
# Windows authentication (gss-ntlmssp reads the user file named by NTLM_USER_FILE).
#
#   . stubs/start.sh          start (does nothing when already up); exports NTLM_USER_FILE
#   stubs/start.sh stop       stop both servers
#   stubs/start.sh reset      stop, throw the databases away, start afresh
#
# Settings: MELBERIA_RUN (/tmp/melberia: data, sockets, logs and the program's folders),
# MARIADB_PORT (3307), SQLSERVER_PORT (1433).

_mb_main() {
  local root run mport sport me fresh=
  root=$(cd "$(dirname "${BASH_SOURCE[0]}")/.." && pwd)
  run=${MELBERIA_RUN:-/tmp/melberia}
  mport=${MARIADB_PORT:-3307}
  sport=${SQLSERVER_PORT:-1433}
  me=$(id -un)
  export NTLM_USER_FILE="$run/ntlm_users"

  _mb_up() { (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null; }
  _mb_kill() { if [ -f "$1" ]; then kill "$(cat "$1")" 2>/dev/null || true; fi; rm -f "$1"; }

  case "${1:-}" in
    stop)
      _mb_kill "$run/sqlserver.pid"
      _mb_kill "$run/mariadb.pid"
      local i; for i in $(seq 1 50); do _mb_up "$mport" || _mb_up "$sport" || break; sleep 0.2; done
      return 0 ;;
    reset)
      _mb_main stop; rm -rf "$run/mariadb"; _mb_main; return $? ;;
  esac

  mkdir -p "$run"/{mariadb,tmp,Reports,Stylesheets,XMLExport,XMLImport,BatchReports,Backup,DataExchange}
  # The report style sheets the database names (GlobalParameters StylesheetPath).
  if [ -d "$root/database/stylesheets" ]; then cp -u "$root"/database/stylesheets/* "$run/Stylesheets/"; fi

  # Client side of Windows authentication: DOMAIN:USER:PASSWORD for gss-ntlmssp.
  [ -f "$NTLM_USER_FILE" ] || printf 'MELBERIA:%s:melberia\n' "$me" > "$NTLM_USER_FILE"

  if ! _mb_up "$mport"; then
    if [ ! -d "$run/mariadb/mysql" ]; then
      PATH="$PATH:/usr/sbin:/sbin" mariadb-install-db --no-defaults --datadir="$run/mariadb" --user="$me" --lower-case-table-names=1 \
        --auth-root-authentication-method=socket > "$run/mariadb-install.log" 2>&1 || { cat "$run/mariadb-install.log"; return 1; }
      fresh=1
    fi
    PATH="$PATH:/usr/sbin:/sbin" mariadbd --no-defaults --datadir="$run/mariadb" --user="$me" --bind-address=127.0.0.1 --port="$mport" \
      --socket="$run/mariadb.sock" --pid-file="$run/mariadb.pid" --tmpdir="$run/tmp" --lower-case-table-names=1 \
      --sql-mode=MSSQL,NO_BACKSLASH_ESCAPES,NO_ENGINE_SUBSTITUTION --character-set-server=utf8mb4 \
      --collation-server=utf8mb4_general_ci --default-time-zone=SYSTEM --skip-log-bin --log-error="$run/mariadb.log" \
      > "$run/mariadb.out" 2>&1 &
    local i; for i in $(seq 1 100); do _mb_up "$mport" && break; sleep 0.2; done
    _mb_up "$mport" || { echo "MariaDB did not start; see $run/mariadb.log"; return 1; }
    if [ -n "$fresh" ]; then
      mariadb --socket="$run/mariadb.sock" -u "$me" -e "CREATE USER IF NOT EXISTS 'sqlserver'@'127.0.0.1' IDENTIFIED BY 'sqlserver';
        GRANT ALL ON *.* TO 'sqlserver'@'127.0.0.1' WITH GRANT OPTION;" || return 1
    fi
  fi

  # Each database is built once from database/*.sql; one that failed to build is dropped and tried
  # again on the next start.
  local db f
  for db in MELBERIA SAMS; do
    [ -n "$(mariadb --socket="$run/mariadb.sock" -u "$me" -N -e "SELECT 1 FROM information_schema.SCHEMATA WHERE SCHEMA_NAME = LOWER('$db')")" ] && continue
    mariadb --socket="$run/mariadb.sock" -u "$me" -e "CREATE DATABASE $db" || return 1
    for f in "$root"/database/*.sql; do
      [ -f "$f" ] || continue
      if ! mariadb --socket="$run/mariadb.sock" -u "$me" --init-command="SET @melberia_run = '$run'" "$db" < "$f"; then
        echo "failed: $f ($db)"
        mariadb --socket="$run/mariadb.sock" -u "$me" -e "DROP DATABASE $db"
        return 1
      fi
    done
  done

  if ! _mb_up "$sport"; then
    local exe="$root/stubs/SqlServer/bin/Debug/net48/SqlServer.exe"
    dotnet build "$root/stubs/SqlServer" -nologo -v q > "$run/sqlserver-build.log" 2>&1 || { cat "$run/sqlserver-build.log"; return 1; }
    MONO_IOMAP=all MARIADB_PORT="$mport" SQLSERVER_PORT="$sport" MELBERIA_ROOT="$root" nohup mono "$exe" > "$run/sqlserver.log" 2>&1 &
    echo $! > "$run/sqlserver.pid"
    local i; for i in $(seq 1 100); do _mb_up "$sport" && break; sleep 0.2; done
    _mb_up "$sport" || { echo "SQL Server stand-in did not start; see $run/sqlserver.log"; return 1; }
  fi
  return 0
}

_mb_rc=0
_mb_main "$@" || _mb_rc=$?
unset -f _mb_main _mb_up _mb_kill
# Sourced: hand back the status; run as a program: exit with it.
(return 0 2>/dev/null) && return $_mb_rc || exit $_mb_rc

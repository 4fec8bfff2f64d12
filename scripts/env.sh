# Shared by test.sh and start.sh: the database account, MariaDB start-up and the stand-in services.
export DB_ADDR=127.0.0.1 DB_PORT=3306 DB_USER=security DB_PASS=security DB_NAME=security

# The code's SQL names tables in mixed case (ts_Users, Ts_Records...), so the server folds table
# names to lower case, as a Windows server does.
ensure_mariadb() {
  local cnf=/etc/mysql/mariadb.conf.d/99-security.cnf
  [ -f "$cnf" ] || printf '[mysqld]\nlower_case_table_names=1\nbind-address=127.0.0.1\nport=3306\n' > "$cnf"
  if mysqladmin ping >/dev/null 2>&1 && [ "$(mysql -uroot -N -e 'select @@lower_case_table_names')" != "1" ]; then
    mysqladmin shutdown; for i in $(seq 1 30); do mysqladmin ping >/dev/null 2>&1 || break; sleep 1; done
  fi
  if ! mysqladmin ping >/dev/null 2>&1; then
    mkdir -p /run/mysqld && chown mysql:mysql /run/mysqld
    [ -d /var/lib/mysql/mysql ] || mariadb-install-db --user=mysql >/dev/null 2>&1
    (mysqld_safe --user=mysql >/dev/null 2>&1 &)
    for i in $(seq 1 60); do mysqladmin ping >/dev/null 2>&1 && break; sleep 1; done
  fi
  # mysqladmin ping answers 0 also when access is denied: the account is checked by a query of its own.
  if ! mysql --protocol=tcp -h127.0.0.1 -P3306 -u"$DB_USER" -p"$DB_PASS" -N -e 'select 1' >/dev/null 2>&1; then
    mysql -uroot -e "CREATE USER IF NOT EXISTS '$DB_USER'@'127.0.0.1' IDENTIFIED BY '$DB_PASS';
      CREATE USER IF NOT EXISTS '$DB_USER'@'localhost' IDENTIFIED BY '$DB_PASS';
      GRANT ALL ON *.* TO '$DB_USER'@'127.0.0.1' WITH GRANT OPTION;
      GRANT ALL ON *.* TO '$DB_USER'@'localhost' WITH GRANT OPTION; FLUSH PRIVILEGES;" || return 1
  fi
  mysql --protocol=tcp -h127.0.0.1 -P3306 -u"$DB_USER" -p"$DB_PASS" -N -e 'select 1' >/dev/null
}

# Runs a command under Xvfb when there is no display.
run_gui() {
  if [ -n "${DISPLAY:-}" ]; then "$@"; else xvfb-run -a -s "-screen 0 1280x1024x24" "$@"; fi
}

# The stand-in services of stubs/ that the program and the tests reach on 127.0.0.1.
# WebServices (the vendor's web services): the program's settings.ini [WebServices] Url defaults to
# SECURITY_WEBSERVICES_URL, so the program and the tests reach this stand-in.
export SECURITY_WS_PORT=${SECURITY_WS_PORT:-8790}
export SECURITY_WEBSERVICES_URL=http://127.0.0.1:$SECURITY_WS_PORT/
# CMITerminal (the iris/face terminal): HTTP on 127.0.0.1:$CMI_TERMINAL_PORT, discovery on UDP
# 127.0.0.1:9900; the devices page reaches it at address 127.0.0.1 (port 9980 by default). What a
# tester wants on it (logs, faces...) goes in the JSON file named by CMI_TERMINAL_DATA.
export CMI_TERMINAL_PORT=${CMI_TERMINAL_PORT:-9980}
STANDIN_PIDS=""
start_standins() {
  local ws=stubs/WebServices/bin/Debug/net48/WebServices.exe cmi=stubs/CMITerminal/bin/Debug/net48/CMITerminal.exe
  [ -f "$ws" ] || dotnet build stubs/WebServices/WebServices.csproj -nologo -v:q -clp:ErrorsOnly >/dev/null || return 1
  [ -f "$cmi" ] || dotnet build stubs/CMITerminal/CMITerminal.csproj -nologo -v:q -clp:ErrorsOnly >/dev/null || return 1
  mono "$ws" "$SECURITY_WS_PORT" >"${TMPDIR:-/tmp}/security-webservices.log" 2>&1 &
  STANDIN_PIDS="$STANDIN_PIDS $!"
  mono "$cmi" "$CMI_TERMINAL_PORT" >"${TMPDIR:-/tmp}/security-cmiterminal.log" 2>&1 &
  STANDIN_PIDS="$STANDIN_PIDS $!"
  local port
  for port in $SECURITY_WS_PORT $CMI_TERMINAL_PORT; do
    for i in $(seq 1 21); do (echo >/dev/tcp/127.0.0.1/$port) 2>/dev/null && break; [ $i = 21 ] && return 1; sleep 0.5; done
  done
}
stop_standins() { for p in $STANDIN_PIDS; do kill "$p" 2>/dev/null; done; }

#!/bin/bash
# Starts (or stops with "stop") the private servers for tries and tests, in the folder $1:
# PostgreSQL on 127.0.0.1:55432 (user postgres, trust) with database "sytavan" and the module's schema,
# and Dovecot (POP3 10110, IMAP 10143) with the users of stubs/mail/users.passwd.
set -e
W=$(mkdir -p "$1" && cd "$1" && pwd); R=$(cd "$(dirname "$0")/../.." && pwd); B=$(ls -d /usr/lib/postgresql/*/bin | tail -1)
if [ "$2" = stop ]; then
  dovecot -c "$W/mail/dovecot.conf" stop 2>/dev/null || true
  su postgres -c "$B/pg_ctl -D $W/pg -m fast -w stop" >/dev/null 2>&1 || true
  exit 0
fi
if [ ! -d "$W/pg" ]; then
  install -d -o postgres -g postgres "$W/pg" "$W/pgrun"
  su postgres -c "$B/initdb -D $W/pg -U postgres -A trust --no-sync -E UTF8 --locale=C.UTF-8" >/dev/null
fi
su postgres -c "$B/pg_ctl -D $W/pg status" >/dev/null 2>&1 || \
  su postgres -c "$B/pg_ctl -D $W/pg -l $W/pgrun/log -w -o '-h 127.0.0.1 -p 55432 -k $W/pgrun -c fsync=off -c max_connections=300' start" >/dev/null
if ! psql -h 127.0.0.1 -p 55432 -U postgres -Atc "select 1 from pg_database where datname='sytavan'" | grep -q 1; then
  psql -h 127.0.0.1 -p 55432 -U postgres -qc "create database sytavan"
  psql -h 127.0.0.1 -p 55432 -U postgres -q -d sytavan -f "$R/BEXXCMAI/schema.sql"
fi
mkdir -p "$W/mail"
if [ ! -f "$W/mail/run/master.pid" ] || ! kill -0 "$(cat "$W/mail/run/master.pid")" 2>/dev/null; then
  sed "s#@DIR@#$W/mail#g" "$R/stubs/mail/dovecot.conf" > "$W/mail/dovecot.conf"
  cp "$R/stubs/mail/users.passwd" "$W/mail/users.passwd"
  for u in $(cut -d: -f1 "$W/mail/users.passwd"); do mkdir -p "$W/mail/home/$u/Maildir/"{new,cur,tmp}; done
  chown -R dovecot:dovecot "$W/mail/home"
  dovecot -c "$W/mail/dovecot.conf"
fi

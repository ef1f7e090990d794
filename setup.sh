#!/usr/bin/env bash
# 動かすのに要るもの: Debian のパッケージを入れ、ORCA のスタブ DB (PostgreSQL, stubs/orca.sql) と
# Xvfb (ディスプレイ :99) を起動する。README のテストと起動のコマンドが使う。
set -e
cd "$(dirname "$0")"
pkgs="mono-complete xvfb postgresql fonts-ipafont-gothic procps"
if ! dpkg -s $pkgs >/dev/null 2>&1; then
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $pkgs >/dev/null
fi
pgbin=$(ls -d /usr/lib/postgresql/*/bin | tail -n 1)
if ! "$pgbin/pg_isready" -q -h 127.0.0.1 -p 5432; then
  data=/tmp/orca-pgdata
  if [ ! -f "$data/PG_VERSION" ]; then
    mkdir -p "$data" && chown postgres "$data"
    su postgres -c "$pgbin/initdb -D $data -E UTF8 --no-locale --auth-local=peer --auth-host=scram-sha-256" >/dev/null
  fi
  # 前の起動の残り (スナップショットから戻したマシンなど) を消す
  pgrep -x postgres >/dev/null || rm -f "$data/postmaster.pid" /var/run/postgresql/.s.PGSQL.5432*
  mkdir -p /var/run/postgresql && chown postgres /var/run/postgresql
  su postgres -c "$pgbin/pg_ctl -D $data -l $data/log -w -o '-c listen_addresses=127.0.0.1 -p 5432 -k /var/run/postgresql' start" >/dev/null
fi
su postgres -c "psql -q -X -p 5432 -v ON_ERROR_STOP=1" < stubs/orca.sql >/dev/null
if ! pgrep -f "Xvfb :99" >/dev/null; then
  rm -f /tmp/.X99-lock /tmp/.X11-unix/X99
  (Xvfb :99 -screen 0 1280x1024x24 >/dev/null 2>&1 &)
  for i in $(seq 50); do [ -e /tmp/.X11-unix/X99 ] && break; sleep 0.1; done
  [ -e /tmp/.X11-unix/X99 ]
fi

#!/usr/bin/env bash
# Installs what this machine lacks (Mono, WinForms, libgdiplus, Xvfb, a window manager for the
# tests' minimized windows, PostgreSQL), starts PostgreSQL and gives its user postgres the
# password that KU_CONNECTION's default uses.
set -e
need=""
command -v mono >/dev/null || need="$need mono-devel"
[ -e /usr/lib/mono/4.5/System.Windows.Forms.dll ] || need="$need libmono-system-windows-forms4.0-cil"
ldconfig -p | grep -q libgdiplus || need="$need libgdiplus"
command -v xvfb-run >/dev/null || need="$need xvfb xauth"
command -v openbox >/dev/null || need="$need openbox"
command -v pg_ctlcluster >/dev/null || need="$need postgresql"
if [ -n "$need" ]; then
    apt-get update -qq
    DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $need >/dev/null
fi
ver=$(ls /etc/postgresql | sort -n | tail -1)
pg_ctlcluster "$ver" main status >/dev/null 2>&1 || pg_ctlcluster "$ver" main start
su postgres -c "psql -q -c \"ALTER USER postgres PASSWORD 'postgres'\"" >/dev/null

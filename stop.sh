#!/usr/bin/env bash
# Stops what start.sh started, by the process ids it left in .run/.
cd "$(dirname "$0")/.run" || exit 0
for pid in nginx.pid fastcgi.pid; do
    [ -f $pid ] && kill "$(cat $pid)" 2> /dev/null; rm -f $pid
done
[ -f pgdata/postmaster.pid ] && kill -INT "$(head -n 1 pgdata/postmaster.pid)"
exit 0

#!/bin/bash
# Stands in for IIS: Mono's FastCGI server runs the site behind nginx, and nginx's basic auth
# with stubs/users stands in for Windows sign-in (see nginx.conf).
cd "$(dirname "$0")/.."
[ -f src/App_Data/app.db ] || sqlite3 src/App_Data/app.db < src/App_Data/schema.sql
fastcgi-mono-server4 /applications=/:src /socket=tcp:127.0.0.1:9000 &
trap "kill $!" EXIT INT TERM
nginx -p "$PWD" -c stubs/nginx.conf -g "daemon off;"

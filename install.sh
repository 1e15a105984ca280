#!/usr/bin/env bash
# Installs what the site and its tests need on Debian 12: Mono with its FastCGI server, nginx, sqlite3,
# and jQuery for the page (npm serves 1.9.1, the nearest to the 1.9.0 that the page names).
set -eu
cd "$(dirname "$0")"
apt-get update
DEBIAN_FRONTEND=noninteractive apt-get install -y mono-complete mono-fastcgi-server4 nginx-light sqlite3
mkdir -p src/jqueryui/js
tmp=$(mktemp -d)
(cd "$tmp" && npm pack jquery@1.9.1 --silent)
tar -xzOf "$tmp/jquery-1.9.1.tgz" package/jquery.js > src/jqueryui/js/jquery-1.9.0.js

#!/bin/sh
:; exec node server.js
node server.js

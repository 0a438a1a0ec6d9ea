// The order server that StartServer.bat starts: it serves the menu page that the program writes
// to menu.html in the working folder at "/" on port 4444, on all addresses.
const http = require('http');
const fs = require('fs');

http.createServer((request, response) => {
  if (request.url !== '/') {
    response.writeHead(404);
    response.end();
    return;
  }
  response.writeHead(200, { 'Content-Type': 'text/html' });
  response.end(fs.readFileSync('menu.html'));
}).listen(4444);

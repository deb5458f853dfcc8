#!/usr/bin/env python3
# STAND-IN for the licence vendor's registration web service (005 CommonData.WebserviceUrl), which
# cannot be had. It answers every request with the service's refusal ("program Not In db"), so it
# grants no licence. It listens on loopback only, port 8888: the port of the local test server that
# CommonData names (http://dalnono.localhost:8888/register) and of 005's setting WebserviceUrl
# (http://localhost:8888/register).
# Start: python3 stubs/RegistrationService/registration_service.py [port]
import sys
from http.server import BaseHTTPRequestHandler, HTTPServer

REFUSAL = (b'<?xml version="1.0" encoding="utf-8"?>\n'
           b'<ErrorContainer><error>program Not In db</error></ErrorContainer>\n')


class Refuse(BaseHTTPRequestHandler):
    def answer(self):
        length = int(self.headers.get('Content-Length') or 0)
        if length:
            self.rfile.read(length)
        self.send_response(200)
        self.send_header('Content-Type', 'text/xml; charset=utf-8')
        self.send_header('Content-Length', str(len(REFUSAL)))
        self.end_headers()
        self.wfile.write(REFUSAL)

    do_GET = do_POST = answer

    def log_message(self, *args):
        pass


HTTPServer(('127.0.0.1', int(sys.argv[1]) if len(sys.argv) > 1 else 8888), Refuse).serve_forever()

<%@ Page %>
This page needs a security-admin role that you do not hold.

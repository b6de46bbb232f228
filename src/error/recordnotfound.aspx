<%@ Page %>
The record was not found.

<%@ Page %>
Site locations.
